/*
 * Models heat conduction across a fin sheet on a regular grid of cell-centre points. CreateGrid
 * labels each point as inside tube n (n), on tube n's fin (−n) or outside all (0) and finds the
 * first and last tubes met along each row. GetFinSpecs counts fin points, AssignTWall then fixes
 * tube-point temperatures and seeds the fin points, and a relaxation or matrix solver fills T. The
 * flux, temperature and efficiency methods write per-tube results into the segment picked by
 * FinNum and tube direction. The neighbour methods read the same labels to find which tube regions
 * touch, and over what share.
 */
using System;
using System.IO;
using System.Collections.Generic;
using System.Linq;
using MELTEREN.FenreRix;
using MELTEREN.IXSATOR.Common;
using MELTEREN.Common;
using MELTEREN.IXSATOR;

namespace MELTEREN.IXSATOR.HXSolvers
{
    //Fin conduction grid solver
    public class ConductionGridGEN
    {
        /// <summary>
        /// Cell-centre x coordinate of each grid column, filled by CreateGrid. GetFinFlux takes its
        /// spacing from entries 1 and 2, and the averaging methods take distances to tube centres
        /// from it.
        /// </summary>
        double[] xGrid;
        /// <summary>
        /// Cell-centre y coordinate of each grid row, filled by CreateGrid.
        /// GetAirSideNeighbors_Fractions uses yGrid[2] − yGrid[1] as the row spacing, so the grid
        /// needs at least three rows there.
        /// </summary>
        double[] yGrid;
        /// <summary>
        /// Tube-centre x coordinates, 0-based: tube n sits at index n − 1. CreateGrid copies them
        /// from the 1-based TubeLocations, which is why every reader subtracts one from the tube
        /// number.
        /// </summary>
        double[] xTube;
        /// <summary>
        /// Tube-centre y coordinates, 0-based by tube number − 1, copied alongside xTube in
        /// CreateGrid.
        /// </summary>
        double[] yTube;
        /// <summary>
        /// For points labelled 0, the signed label of the nearest labelled point in the same row.
        /// CreateGrid fills it only when Jagged is 1, and the air-side neighbour methods put it in
        /// place of the 0 so that fins separated by empty cells still meet.
        /// </summary>
        int[,] JaggedNum;
        /// <summary>
        /// Point labels: n inside tube n, −n on tube n's fin, 0 outside every tube and fin. The
        /// relaxation solvers update only negative points and read the others as fixed, and most
        /// result methods use the magnitude so that a tube and its fin form one region.
        /// </summary>
        int[,] TubeNum;
        /// <summary>
        /// Point temperatures indexed [row j, column k]. AssignTWall allocates them, so every
        /// solver and result method that reads T needs that call first.
        /// </summary>
        double[,] T;
        /// <summary>
        /// Each fin point's share of its segment's QAirFin, set by AssignTWall.
        /// </summary>
        double[,] Qfa;
        /// <summary>
        /// −1 at tube points, a running index 0, 1, 2 … at fin points, and the default 0 at label-0
        /// points. The matrix solvers give an equation to every point with State ≥ 0, so label-0
        /// points count as unknowns there too.
        /// </summary>
        int[,] State;
        /// <summary>
        /// Full-grid vectors and square matrix of the matrix solvers, indexed by j·ncols + k. They
        /// are replaced on each call.
        /// </summary>
        double[] TUnknown;
        double[] Source;
        double[,] CoefficientMatrix;
        /// <summary>
        /// Reduced system that keeps only the State ≥ 0 points, in row-major order, passed to the
        /// LU solve.
        /// </summary>
        double[] TUnknownF;
        double[] SourceF;
        double[,] CoefficientMatrixF;
        int[] FinBoundPoints;
        /// <summary>
        /// Fin-point count per tube, indexed by tube number, set by GetFinSpecs. AssignTWall and
        /// GetFinTemperature divide by it, so GetFinSpecs must run before them.
        /// </summary>
        int[] FinExPoints;
        /// <summary>
        /// Count of points inside each tube, indexed by tube number.
        /// </summary>
        int[] TubeInPoints;
        /// <summary>
        /// Fin area per tube, computed as fin-point count times stepx·stepy.
        /// </summary>
        double[] FinExArea;
        double[] TubeInArea;
        /// <summary>
        /// Tubes that keep at least one neighbour after GetAirSideNeighbors filters them.
        /// GetAirSideNeighbors_Fractions calls Contains on it, so GetAirSideNeighbors must run
        /// first.
        /// </summary>
        public List<int> NotFirstBank;
        /// <summary>
        /// Last fraction entry of each FirstBank tube, added in ascending tube order so that entry
        /// m belongs to FirstBank[m].
        /// </summary>
        public List<double> FirstBankFracs;
        /// <summary>
        /// Tubes reached first when each grid row is scanned from column 0, sorted ascending.
        /// CreateGrid rebuilds it on each call.
        /// </summary>
        public List<int> FirstBank;
        /// <summary>
        /// Tubes reached first when each row is scanned from the last column. It is created only
        /// while null, so later CreateGrid calls add to the existing list, and Contains keeps out
        /// duplicates.
        /// </summary>
        public List<int> LastBank;

        /// <summary>
        /// Default constructor
        /// </summary>
        public ConductionGridGEN()
        {
        }

        /// <summary>
        /// Returns the T array itself rather than a copy, so callers see later solver updates and
        /// any write through it changes the solver's state. It is null until AssignTWall runs.
        /// </summary>
        public double[,] Temperatures
        {
            get
            {
                return T;
            }
        }

        /// <summary>
        /// For each tube, returns the share of its region's boundary points that touch each
        /// neighbouring tube region, in the order GetNeighbors lists those neighbours. Labels are
        /// taken by magnitude, so tube and fin points of one tube form a single region, and the
        /// outer ring of grid rows and columns is never examined. Slot 0 of the result is an empty
        /// list.
        /// </summary>
        public List<double>[] GetNeighborFractions(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int nSegs)
        {
            //Gets number of columns,rows;Finds origianl Grid number 
            int Columns = hxData.TubeFinGeometryData.NColumns;
            int Rows = hxData.TubeFinGeometryData.NRows;
            // nrows and ncols rebuild the grid size from the tube counts. They must equal the
            // dimensions CreateGrid gave TubeNum, or the copy loop reads out of range or leaves
            // part of the grid unread.
            int nrows = Rows * nYGrid;
            int ncols = Columns * nXGrid;
            // TubeN holds label magnitudes, so a tube's fin and interior carry the same number and
            // only contacts between different tubes, or with label 0, show as a change.
            int[,] TubeN = new int[nrows, ncols];
            int j, k;

            //Gets Tube Number
            for (j = 0; j < nrows; j++)
            {
                for (k = 0; k < ncols; k++)
                {
                    TubeN[j, k] = Math.Abs(TubeNum[j, k]);
                }
            }

            // Both arrays are indexed by tube number, so slot 0 is padding and a label larger than
            // TotalTubes throws IndexOutOfRangeException.
            List<int>[] AirSideNeighbors = new List<int>[hxData.TotalTubes + 1];
            List<double>[] TotalNeighboringFractions = new List<double>[hxData.TotalTubes + 1];
            //Arrays with size of #tubes+1

            for (int n = 0; n < hxData.TotalTubes + 1; n++)
            {
                AirSideNeighbors[n] = new List<int>();
                TotalNeighboringFractions[n] = new List<double>();
            }

            //Finds the neighbors [numbers] to a tube
            for (int j1 = 1; j1 < (nrows - 1); j1++)
            {
                // Only interior points are scanned, which keeps the ±1 neighbour reads in range.
                // Any of the four direct neighbours with a different non-zero label is a contact,
                // added on first sight. The list order therefore follows the row-major scan, and
                // within one point the order down, up, right, left.
                for (int k1 = 1; k1 < (ncols - 1); k1++)
                {
                    if ((TubeN[j1, k1] != 0))
                    {
                        // Contains keeps each neighbour once, however many sides or points touch
                        // it.
                        if (((TubeN[j1, k1] != TubeN[j1 + 1, k1]) && (TubeN[j1 + 1, k1] != 0) && (AirSideNeighbors[TubeN[j1, k1]].Contains(TubeN[j1 + 1, k1]) == false)))
                        {
                            AirSideNeighbors[TubeN[j1, k1]].Add(TubeN[j1 + 1, k1]);
                        }
                        if (((TubeN[j1, k1] != TubeN[j1 - 1, k1]) && (TubeN[j1 - 1, k1] != 0) && (AirSideNeighbors[TubeN[j1, k1]].Contains(TubeN[j1 - 1, k1]) == false)))
                        {
                            AirSideNeighbors[TubeN[j1, k1]].Add(TubeN[j1 - 1, k1]);
                        }
                        if (((TubeN[j1, k1] != TubeN[j1, k1 + 1]) && (TubeN[j1, k1 + 1] != 0) && (AirSideNeighbors[TubeN[j1, k1]].Contains(TubeN[j1, k1 + 1]) == false)))
                        {
                            AirSideNeighbors[TubeN[j1, k1]].Add(TubeN[j1, k1 + 1]);
                        }
                        if (((TubeN[j1, k1] != TubeN[j1, k1 - 1]) && (TubeN[j1, k1 - 1] != 0) && (AirSideNeighbors[TubeN[j1, k1]].Contains(TubeN[j1, k1 - 1]) == false)))
                        {
                            AirSideNeighbors[TubeN[j1, k1]].Add(TubeN[j1, k1 - 1]);
                        }
                    }
                }
            }

            //Find the Original Grid for each Tube#
            int[] OriginalGridNum = new int[hxData.TotalTubes + 1];
            // OriginalGridNum[i] counts the interior points of tube i that have at least one
            // direct neighbour with another label, including label 0. The else-if chain counts
            // such a point once even when several of its sides differ.
            for (int i = 1; i <= hxData.TotalTubes; i++)
            {
                OriginalGridNum[i] = 0;
                for (int j1 = 1; j1 < (nrows - 1); j1++)
                {
                    for (int k1 = 1; k1 < (ncols - 1); k1++)
                    {
                        if (TubeN[j1, k1] == i)
                        {
                            if ((TubeN[j1, k1] != TubeN[j1 + 1, k1]))
                            {
                                OriginalGridNum[i]++;
                            }
                            else if (TubeN[j1, k1] != TubeN[j1 - 1, k1])
                            {
                                OriginalGridNum[i]++;
                            }
                            else if (TubeN[j1, k1] != TubeN[j1, k1 + 1])
                            {
                                OriginalGridNum[i]++;
                            }
                            else if (TubeN[j1, k1] != TubeN[j1, k1 - 1])
                            {
                                OriginalGridNum[i]++;
                            }
                        }
                    }
                }
            }

            //Calculates the fractions of air side exposed to other side of neighboring tubes
            for (int i = 1; i <= hxData.TotalTubes; i++)
            {
                // For each recorded neighbour, counts tube i's points that have a direct neighbour
                // with that label, then divides by tube i's boundary count. Example: 40 boundary
                // points of which 10 touch tube 5 give 10 / 40 = 0.25 for that entry.
                for (int l = 0; l < AirSideNeighbors[i].Count; l++)
                {
                    int count = 0;
                    int a, b;
                    for (a = 1; a < (nrows - 1); a++)
                    {
                        for (b = 1; b < (ncols - 1); b++)
                        {
                            if (TubeN[a, b] == i)
                            {
                                // The chain checks down, up, left, right and stops at the first
                                // match, so a point touching the same neighbour on two sides adds
                                // only one.
                                if ((TubeN[a + 1, b] == AirSideNeighbors[i][l]))
                                {
                                    count++;
                                }
                                else if ((TubeN[a - 1, b] == AirSideNeighbors[i][l]))
                                {
                                    count++;
                                }
                                else if ((TubeN[a, b - 1] == AirSideNeighbors[i][l]))
                                {
                                    count++;
                                }
                                else if ((TubeN[a, b + 1] == AirSideNeighbors[i][l]))
                                {
                                    count++;
                                }
                            }
                        }
                    }
                    // A tube with any neighbour has at least one boundary point, so the divisor is
                    // never zero when this line runs. Fractions for different neighbours can add
                    // to more than 1, because a corner point may touch two of them.
                    double frac = (double)count / (double)OriginalGridNum[i];
                    TotalNeighboringFractions[i].Add(frac);
                }
            }

            // Entry m of a tube's list belongs to neighbour m of that tube in GetNeighbors,
            // because both lists come from the same scan.
            return TotalNeighboringFractions;
        }

        /// <summary>
        /// Returns, for each tube number, the distinct tubes whose regions touch its region across
        /// a direct grid side. It uses the same interior scan as GetNeighborFractions and
        /// GetNeighborDist, so the three lists line up entry by entry. Label-0 points separate
        /// regions, and slot 0 is an empty list.
        /// </summary>
        public List<int>[] GetNeighbors(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int nSegs)
        {
            int Columns = hxData.TubeFinGeometryData.NColumns;
            int Rows = hxData.TubeFinGeometryData.NRows;
            int nrows = Rows * nYGrid;
            int ncols = Columns * nXGrid;
            int[,] TubeN = new int[nrows, ncols];
            int j, k;
            for (j = 0; j < nrows; j++)
            {
                for (k = 0; k < ncols; k++)
                {
                    // Magnitudes join a tube and its fin into one region; no gap filling from
                    // JaggedNum is applied here.
                    TubeN[j, k] = Math.Abs(TubeNum[j, k]);
                }
            }

            List<int>[] AirSideNeighbors = new List<int>[hxData.TotalTubes + 1];

            for (int n = 0; n < hxData.TotalTubes + 1; n++)
            {
                AirSideNeighbors[n] = new List<int>();
            }

            // Points on row 0, the last row, column 0 and the last column never add neighbours, so
            // a contact that exists only along that outer ring is not recorded.
            for (int j1 = 1; j1 < (nrows - 1); j1++)
            {
                for (int k1 = 1; k1 < (ncols - 1); k1++)
                {
                    if ((TubeN[j1, k1] != 0))
                    {
                        // A differing non-zero label below marks a contact. Contains keeps the
                        // first sighting only, so the order is that of discovery.
                        if (((TubeN[j1, k1] != TubeN[j1 + 1, k1]) && (TubeN[j1 + 1, k1] != 0) && (AirSideNeighbors[TubeN[j1, k1]].Contains(TubeN[j1 + 1, k1]) == false)))
                        {
                            AirSideNeighbors[TubeN[j1, k1]].Add(TubeN[j1 + 1, k1]);
                        }
                        if (((TubeN[j1, k1] != TubeN[j1 - 1, k1]) && (TubeN[j1 - 1, k1] != 0) && (AirSideNeighbors[TubeN[j1, k1]].Contains(TubeN[j1 - 1, k1]) == false)))
                        {
                            AirSideNeighbors[TubeN[j1, k1]].Add(TubeN[j1 - 1, k1]);
                        }
                        if (((TubeN[j1, k1] != TubeN[j1, k1 + 1]) && (TubeN[j1, k1 + 1] != 0) && (AirSideNeighbors[TubeN[j1, k1]].Contains(TubeN[j1, k1 + 1]) == false)))
                        {
                            AirSideNeighbors[TubeN[j1, k1]].Add(TubeN[j1, k1 + 1]);
                        }
                        if (((TubeN[j1, k1] != TubeN[j1, k1 - 1]) && (TubeN[j1, k1 - 1] != 0) && (AirSideNeighbors[TubeN[j1, k1]].Contains(TubeN[j1, k1 - 1]) == false)))
                        {
                            AirSideNeighbors[TubeN[j1, k1]].Add(TubeN[j1, k1 - 1]);
                        }
                    }

                }
            }
            return AirSideNeighbors;
        }

        /// <summary>
        /// Finds touching tube regions as GetNeighbors does, but with gap points given JaggedNum
        /// labels so that fins separated by empty cells still meet. Two filters follow: neighbours
        /// whose centre X is not smaller than the tube's own are dropped, then neighbours whose fin
        /// edge meets the tube's fin edge in Y are dropped. Tubes left with any neighbour go into
        /// NotFirstBank, which is rebuilt on each call.
        /// </summary>
        public List<int>[] GetAirSideNeighbors(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int nSegs)
        {
            //Gets number of columns,rows;Finds origianl Grid number 
            int Columns = hxData.TubeFinGeometryData.NColumns;
            int Rows = hxData.TubeFinGeometryData.NRows;
            int nrows = Rows * nYGrid;
            int ncols = Columns * nXGrid;
            int[,] TubeN = new int[nrows, ncols];

            //Gets JAGGED Tube Number
            int j, k;
            for (j = 0; j < nrows; j++)
            {
                for (k = 0; k < ncols; k++)
                {
                    // A point outside every fin takes the label of the nearest labelled point in
                    // its row. This needs CreateGrid with Jagged 1; otherwise JaggedNum is all
                    // zero and the labels are the plain magnitudes.
                    TubeN[j, k] = Math.Abs(TubeNum[j, k]);
                    if (TubeNum[j, k] == 0)
                    {
                        TubeN[j, k] = Math.Abs(JaggedNum[j, k]);
                    }
                }
            }

            // AirSideNeighbors collects the contacts. ExtraAirSideNeighbors holds the entries to
            // remove in each filter pass, because removing inside the loop over the same list
            // would shift indices and skip entries.
            List<int>[] AirSideNeighbors = new List<int>[hxData.TotalTubes + 1];
            List<int>[] ExtraAirSideNeighbors = new List<int>[hxData.TotalTubes + 1];
            // Replaced rather than cleared, so the list reflects only this call.
            NotFirstBank = new List<int>();
            //Arrays with size of #tubes+1
            for (int n = 0; n < (hxData.TotalTubes + 1); n++)
            {
                AirSideNeighbors[n] = new List<int>();
                ExtraAirSideNeighbors[n] = new List<int>();
            }

            //Finds the neighbors [numbers] to a tube
            for (int j1 = 1; j1 < (nrows - 1); j1++)
            {
                for (int k1 = 1; k1 < (ncols - 1); k1++)
                {
                    // Contacts now include meetings with gap-filled points, which carry the label
                    // of the nearest fin or tube in their row.
                    if ((TubeN[j1, k1] != 0))
                    {
                        if (((TubeN[j1, k1] != TubeN[j1 + 1, k1]) && (TubeN[j1 + 1, k1] != 0) && (AirSideNeighbors[TubeN[j1, k1]].Contains(TubeN[j1 + 1, k1]) == false)))
                        {
                            AirSideNeighbors[TubeN[j1, k1]].Add(TubeN[j1 + 1, k1]);
                        }
                        if (((TubeN[j1, k1] != TubeN[j1 - 1, k1]) && (TubeN[j1 - 1, k1] != 0) && (AirSideNeighbors[TubeN[j1, k1]].Contains(TubeN[j1 - 1, k1]) == false)))
                        {
                            AirSideNeighbors[TubeN[j1, k1]].Add(TubeN[j1 - 1, k1]);
                        }
                        if (((TubeN[j1, k1] != TubeN[j1, k1 + 1]) && (TubeN[j1, k1 + 1] != 0) && (AirSideNeighbors[TubeN[j1, k1]].Contains(TubeN[j1, k1 + 1]) == false)))
                        {
                            AirSideNeighbors[TubeN[j1, k1]].Add(TubeN[j1, k1 + 1]);
                        }
                        if (((TubeN[j1, k1] != TubeN[j1, k1 - 1]) && (TubeN[j1, k1 - 1] != 0) && (AirSideNeighbors[TubeN[j1, k1]].Contains(TubeN[j1, k1 - 1]) == false)))
                        {
                            AirSideNeighbors[TubeN[j1, k1]].Add(TubeN[j1, k1 - 1]);
                        }
                    }
                }
            }

            //REMOVE TOP tubes
            for (int i = 1; i <= hxData.TotalTubes; i++)
            {
                for (int l = 0; l < AirSideNeighbors[i].Count; l++)
                {
                    int temp = AirSideNeighbors[i][l];
                    // A neighbour whose centre X is greater than or equal to this tube's is marked
                    // for removal, so only neighbours with strictly smaller X survive. Example:
                    // own X 0.030, neighbours at 0.030 and 0.010: the first is dropped and the
                    // second kept.
                    if ((hxData.TubeFinGeometryData.TubeLocations[temp].X >= hxData.TubeFinGeometryData.TubeLocations[i].X))
                    {
                        ExtraAirSideNeighbors[i].Add(temp);
                    }
                }
                for (int l = 0; l < ExtraAirSideNeighbors[i].Count; l++)
                {
                    // List.Remove deletes the first match. Each neighbour appears once in the
                    // list, so every marked entry is removed.
                    AirSideNeighbors[i].Remove(ExtraAirSideNeighbors[i][l]);
                }
            }

            //REMOVE NON-FIRST_BANK TUBES
            for (int i = 1; i <= hxData.TotalTubes; i++)
            {
                // The removal list is reused for the second filter, so it is emptied first; the
                // first filter's removals are already applied.
                ExtraAirSideNeighbors[i].Clear();
                for (int l = 0; l < AirSideNeighbors[i].Count; l++)
                {
                    int temp = AirSideNeighbors[i][l];
                    // For a neighbour higher in Y, this fin's top edge (centre plus half fin
                    // height) is compared with the neighbour's bottom edge. If they coincide
                    // within 1E-8 the fins abut along Y and the neighbour is dropped. Example:
                    // centres 0.010 and 0.035 with heights 0.025 give edges 0.0225 and 0.0225, a
                    // match. A neighbour at exactly the same Y passes neither test and is kept.
                    if (hxData.TubeFinGeometryData.TubeLocations[temp].Y > hxData.TubeFinGeometryData.TubeLocations[i].Y)
                    {
                        double Edge1 = hxData.TubeFinGeometryData.TubeLocations[i].Y + (hxData.TubeFinGeometryData.FinDimensions[i].Y * 0.5);
                        double Edge2 = hxData.TubeFinGeometryData.TubeLocations[temp].Y - (hxData.TubeFinGeometryData.FinDimensions[temp].Y * 0.5);
                        if (Math.Abs(Edge1 - Edge2) <= 1E-8)
                        {
                            ExtraAirSideNeighbors[i].Add(temp);
                        }
                    }
                    else if (hxData.TubeFinGeometryData.TubeLocations[temp].Y < hxData.TubeFinGeometryData.TubeLocations[i].Y)
                    {
                        // Mirror test for a neighbour lower in Y: this fin's bottom edge against
                        // the neighbour's top edge, using the same 1E-8 tolerance.
                        double Edge1 = hxData.TubeFinGeometryData.TubeLocations[i].Y - (hxData.TubeFinGeometryData.FinDimensions[i].Y * 0.5);
                        double Edge2 = hxData.TubeFinGeometryData.TubeLocations[temp].Y + (hxData.TubeFinGeometryData.FinDimensions[temp].Y * 0.5);
                        if (Math.Abs(Edge1 - Edge2) <= 1E-8)
                        {
                            ExtraAirSideNeighbors[i].Add(temp);
                        }
                    }
                }
                for (int l1 = 0; l1 < ExtraAirSideNeighbors[i].Count; l1++)
                {
                    AirSideNeighbors[i].Remove(ExtraAirSideNeighbors[i][l1]);
                }
            }

            // A tube joins NotFirstBank when any neighbour survives both filters. Tubes are tested
            // in ascending number, so the list ascends.
            for (int i = 1; i <= hxData.TotalTubes; i++)
            {
                if (AirSideNeighbors[i].Count != 0)
                {
                    NotFirstBank.Add(i);
                }
            }

            // Slot 0 is empty. The other slots hold tube numbers in discovery order, minus the
            // filtered ones.
            return AirSideNeighbors;
        }

        /// <summary>
        /// Repeats GetAirSideNeighbors' gap filling and both filters, then turns each remaining
        /// contact into a length fraction. For NotFirstBank tubes, each entry is the contact length
        /// over the neighbour's fin height. Each FirstBank tube gets one more entry at the end: the
        /// share of its own height that those contacts leave uncovered. Contains is called on
        /// NotFirstBank and FirstBank, so GetAirSideNeighbors and CreateGrid must run first or it
        /// throws NullReferenceException. The method also fills FirstBankFracs.
        /// </summary>
        public List<double>[] GetAirSideNeighbors_Fractions(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int nSegs)
        {
            //Gets number of columns,rows;Finds origianl Grid number 
            int Columns = hxData.TubeFinGeometryData.NColumns;
            int Rows = hxData.TubeFinGeometryData.NRows;
            int nrows = Rows * nYGrid;
            int ncols = Columns * nXGrid;
            int[,] TubeN = new int[nrows, ncols];
            int j, k;

            //Gets JAGGED Tube Number
            for (j = 0; j < nrows; j++)
            {
                for (k = 0; k < ncols; k++)
                {
                    TubeN[j, k] = Math.Abs(TubeNum[j, k]);
                    if (TubeNum[j, k] == 0)
                    {
                        // Same gap filling as GetAirSideNeighbors, so the neighbour lists here
                        // match the ones that decided NotFirstBank, provided the grid and geometry
                        // have not changed in between.
                        TubeN[j, k] = Math.Abs(JaggedNum[j, k]);
                    }
                }
            }

            List<int>[] AirSideNeighbors = new List<int>[hxData.TotalTubes + 1];
            List<int>[] ExtraAirSideNeighbors = new List<int>[hxData.TotalTubes + 1];
            List<double>[] TotalNeighboringFractions = new List<double>[hxData.TotalTubes + 1];
            // Replaced on each call and filled only at the end, once every tube's last entry
            // exists.
            FirstBankFracs = new List<double>();
            //Arrays with size of #tubes+1
            for (int n = 0; n < hxData.TotalTubes + 1; n++)
            {
                AirSideNeighbors[n] = new List<int>();
                ExtraAirSideNeighbors[n] = new List<int>();
                TotalNeighboringFractions[n] = new List<double>();
            }

            //Finds the neighbors [numbers] to a tube
            for (int j1 = 1; j1 < (nrows - 1); j1++)
            {
                for (int k1 = 1; k1 < (ncols - 1); k1++)
                {

                    if ((TubeN[j1, k1] != 0))
                    {
                        if (((TubeN[j1, k1] != TubeN[j1 + 1, k1]) && (TubeN[j1 + 1, k1] != 0) && (AirSideNeighbors[TubeN[j1, k1]].Contains(TubeN[j1 + 1, k1]) == false)))
                        {
                            AirSideNeighbors[TubeN[j1, k1]].Add(TubeN[j1 + 1, k1]);
                        }
                        if (((TubeN[j1, k1] != TubeN[j1 - 1, k1]) && (TubeN[j1 - 1, k1] != 0) && (AirSideNeighbors[TubeN[j1, k1]].Contains(TubeN[j1 - 1, k1]) == false)))
                        {
                            AirSideNeighbors[TubeN[j1, k1]].Add(TubeN[j1 - 1, k1]);
                        }
                        if (((TubeN[j1, k1] != TubeN[j1, k1 + 1]) && (TubeN[j1, k1 + 1] != 0) && (AirSideNeighbors[TubeN[j1, k1]].Contains(TubeN[j1, k1 + 1]) == false)))
                        {
                            AirSideNeighbors[TubeN[j1, k1]].Add(TubeN[j1, k1 + 1]);
                        }
                        if (((TubeN[j1, k1] != TubeN[j1, k1 - 1]) && (TubeN[j1, k1 - 1] != 0) && (AirSideNeighbors[TubeN[j1, k1]].Contains(TubeN[j1, k1 - 1]) == false)))
                        {
                            AirSideNeighbors[TubeN[j1, k1]].Add(TubeN[j1, k1 - 1]);
                        }
                    }
                }
            }

            //REMOVE NEIGHBORS to TOP
            for (int i = 1; i <= hxData.TotalTubes; i++)
            {
                for (int l = 0; l < AirSideNeighbors[i].Count; l++)
                {
                    int temp = AirSideNeighbors[i][l];
                    // Same filter as GetAirSideNeighbors: only neighbours whose centre X is
                    // strictly smaller than this tube's remain.
                    if ((hxData.TubeFinGeometryData.TubeLocations[temp].X >= hxData.TubeFinGeometryData.TubeLocations[i].X))
                    {
                        ExtraAirSideNeighbors[i].Add(temp);
                    }
                }
                for (int l = 0; l < ExtraAirSideNeighbors[i].Count; l++)
                {
                    AirSideNeighbors[i].Remove(ExtraAirSideNeighbors[i][l]);
                }
            }

            //REMOVE NEIGHBORS TO NON-FIRST_BANK TUBES
            for (int i = 1; i <= hxData.TotalTubes; i++)
            {
                // Reuses the removal list for the Y-edge filter; it must be empty before new
                // entries go in.
                ExtraAirSideNeighbors[i].Clear();
                for (int l = 0; l < AirSideNeighbors[i].Count; l++)
                {
                    int temp = AirSideNeighbors[i][l];
                    //tubes to right of me[xcomp]
                    if (hxData.TubeFinGeometryData.TubeLocations[temp].Y > hxData.TubeFinGeometryData.TubeLocations[i].Y)
                    {
                        double Edge1 = hxData.TubeFinGeometryData.TubeLocations[i].Y + (hxData.TubeFinGeometryData.FinDimensions[i].Y * 0.5);
                        double Edge2 = hxData.TubeFinGeometryData.TubeLocations[temp].Y - (hxData.TubeFinGeometryData.FinDimensions[temp].Y * 0.5);
                        // Fins whose edges coincide within 1E-8 abut along Y and are removed, just
                        // as in GetAirSideNeighbors.
                        if (Math.Abs(Edge1 - Edge2) <= 1E-8)
                        {
                            ExtraAirSideNeighbors[i].Add(temp);
                        }
                    }
                    //tubes to left of me[xcomp]
                    else if (hxData.TubeFinGeometryData.TubeLocations[temp].Y < hxData.TubeFinGeometryData.TubeLocations[i].Y)
                    {
                        double Edge1 = hxData.TubeFinGeometryData.TubeLocations[i].Y - (hxData.TubeFinGeometryData.FinDimensions[i].Y * 0.5);
                        double Edge2 = hxData.TubeFinGeometryData.TubeLocations[temp].Y + (hxData.TubeFinGeometryData.FinDimensions[temp].Y * 0.5);
                        if (Math.Abs(Edge1 - Edge2) <= 1E-8)
                        {
                            ExtraAirSideNeighbors[i].Add(temp);
                        }
                    }
                }
                for (int l1 = 0; l1 < ExtraAirSideNeighbors[i].Count; l1++)
                {
                    AirSideNeighbors[i].Remove(ExtraAirSideNeighbors[i][l1]);
                }
            }

            double Dist;
            int num;
            // countTemp is reset for each neighbour below; Dist is reused for both kinds of entry.
            int countTemp = 0;

            //Calculates the fractions of air side exposed to other side of neighboring tubes
            for (int i = 1; i <= hxData.TotalTubes; i++)
            {
                // For each remaining neighbour num, counts the places where a num point sits
                // directly left of an i point in the same row. Every row is scanned, the outer
                // ones included. The count times the row spacing is the shared length, which is
                // then divided by the neighbour's fin height.
                if (NotFirstBank.Contains(i))
                {
                    for (int l = 0; l < AirSideNeighbors[i].Count; l++)
                    {
                        num = AirSideNeighbors[i][l];
                        countTemp = 0;
                        for (int j1 = 0; j1 < nrows; j1++)
                        {
                            // k stops at ncols − 2 so that k + 1 stays in range. The test is
                            // one-sided: it counts only pairs where num is on the lower column
                            // index.
                            for (int k1 = 0; k1 < (ncols - 1); k1++)
                            {
                                if ((Math.Abs(TubeN[j1, k1]) == num) && ((Math.Abs(TubeN[j1, k1 + 1])) == i))
                                {
                                    countTemp++;
                                }

                            }
                        }
                        // Example: 20 pairs, row spacing yGrid[2] − yGrid[1] = 0.0005 and
                        // neighbour fin height 0.025 give 20·0.0005 / 0.025 = 0.4. The grid needs
                        // at least three rows to read yGrid[2].
                        Dist = (double)countTemp * (yGrid[2] - yGrid[1]) / hxData.TubeFinGeometryData.FinDimensions[num].Y;
                        TotalNeighboringFractions[i].Add(Dist);
                    }
                }
                // A first-bank tube's extra entry starts at 1, meaning its whole height is
                // exposed. If the tube also has side contacts, each contact fraction is rescaled
                // from the neighbour's height to this tube's height and subtracted.
                if (FirstBank.Contains(i))
                {
                    Dist = 1;
                    if (NotFirstBank.Contains(i))
                    {
                        double temptemp = 0;
                        for (int temp = 0; temp < TotalNeighboringFractions[i].Count; temp++)
                        {
                            if (TotalNeighboringFractions[i][temp] == 1)
                            {
                                temptemp = temptemp + (hxData.TubeFinGeometryData.FinDimensions[AirSideNeighbors[i][temp]].Y / hxData.TubeFinGeometryData.FinDimensions[i].Y);
                            }
                            else
                            {
                                // Example: a fraction of 0.5 on a neighbour of height 0.02, with
                                // this tube's height 0.025, adds 0.5·0.02 / 0.025 = 0.4 to
                                // temptemp.
                                temptemp = temptemp + (TotalNeighboringFractions[i][temp] * hxData.TubeFinGeometryData.FinDimensions[AirSideNeighbors[i][temp]].Y / hxData.TubeFinGeometryData.FinDimensions[i].Y);
                            }

                        }
                        // Continuing the example, Dist becomes 1·(1 − 0.4) = 0.6, the exposed
                        // share. It is appended after the side fractions, so it is always the last
                        // element.
                        Dist = Dist * (1 - temptemp);
                    }
                    TotalNeighboringFractions[i].Add(Dist);
                }
            }

            for (int i = 1; i <= hxData.TotalTubes; i++)
            {
                if (FirstBank.Contains(i))
                {
                    // The last element of a FirstBank tube's list is the exposed share appended
                    // just above. Tubes are visited in ascending order and FirstBank is sorted, so
                    // FirstBankFracs[m] belongs to FirstBank[m].
                    FirstBankFracs.Add(TotalNeighboringFractions[i][TotalNeighboringFractions[i].Count - 1]);
                }
            }


            return TotalNeighboringFractions;
        }

        /// <summary>
        /// Returns, per tube, the centre-to-centre distance to each neighbour found by the same
        /// interior scan as GetNeighbors, so entry m matches that method's neighbour m. It uses
        /// plain label magnitudes without JaggedNum gap filling.
        /// </summary>
        public List<double>[] GetNeighborDist(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int nSegs)
        {
            //Gets number of columns,rows;Finds origianl Grid number 
            int Columns = hxData.TubeFinGeometryData.NColumns;
            int Rows = hxData.TubeFinGeometryData.NRows;
            int nrows = Rows * nYGrid;
            int ncols = Columns * nXGrid;
            int[,] TubeN = new int[nrows, ncols];
            int j, k;
            for (j = 0; j < nrows; j++)
            {
                for (k = 0; k < ncols; k++)
                {
                    TubeN[j, k] = Math.Abs(TubeNum[j, k]);
                }
            }

            List<int>[] AirSideNeighbors = new List<int>[hxData.TotalTubes + 1];
            // Each tube's distance list grows in step with its neighbour list, which keeps the
            // indices aligned.
            List<double>[] NeighborDistance = new List<double>[hxData.TotalTubes + 1];
            //Arrays with size of #tubes+1
            for (int n = 0; n < hxData.TotalTubes + 1; n++)
            {
                AirSideNeighbors[n] = new List<int>();
            }
            for (int n = 0; n < hxData.TotalTubes + 1; n++)
            {
                NeighborDistance[n] = new List<double>();
            }
            //Finds the neighbors [numbers] to a tube
            for (int j1 = 1; j1 < (nrows - 1); j1++)
            {
                for (int k1 = 1; k1 < (ncols - 1); k1++)
                {

                    if ((TubeN[j1, k1] != 0))
                    {
                        if (((TubeN[j1, k1] != TubeN[j1 + 1, k1]) && (TubeN[j1 + 1, k1] != 0) && (AirSideNeighbors[TubeN[j1, k1]].Contains(TubeN[j1 + 1, k1]) == false)))
                        {
                            AirSideNeighbors[TubeN[j1, k1]].Add(TubeN[j1 + 1, k1]);
                        }
                        if (((TubeN[j1, k1] != TubeN[j1 - 1, k1]) && (TubeN[j1 - 1, k1] != 0) && (AirSideNeighbors[TubeN[j1, k1]].Contains(TubeN[j1 - 1, k1]) == false)))
                        {
                            AirSideNeighbors[TubeN[j1, k1]].Add(TubeN[j1 - 1, k1]);
                        }
                        if (((TubeN[j1, k1] != TubeN[j1, k1 + 1]) && (TubeN[j1, k1 + 1] != 0) && (AirSideNeighbors[TubeN[j1, k1]].Contains(TubeN[j1, k1 + 1]) == false)))
                        {
                            AirSideNeighbors[TubeN[j1, k1]].Add(TubeN[j1, k1 + 1]);
                        }
                        if (((TubeN[j1, k1] != TubeN[j1, k1 - 1]) && (TubeN[j1, k1 - 1] != 0) && (AirSideNeighbors[TubeN[j1, k1]].Contains(TubeN[j1, k1 - 1]) == false)))
                        {
                            AirSideNeighbors[TubeN[j1, k1]].Add(TubeN[j1, k1 - 1]);
                        }
                    }
                }
            }

            //Gets distances between neighboring tube centers
            double a1;
            for (int j1 = 1; j1 < (hxData.TotalTubes + 1); j1++)
            {
                for (int k1 = 0; k1 < (AirSideNeighbors[j1].Count); k1++)
                {
                    // xTube and yTube are 0-based, hence the −1 on both tube numbers. Example:
                    // centres (0.010, 0.020) and (0.035, 0.020) give a squared distance of
                    // 0.000625 and a distance of 0.025.
                    a1 = Math.Pow(xTube[AirSideNeighbors[j1][k1] - 1] - xTube[j1 - 1], 2.0) + Math.Pow(yTube[AirSideNeighbors[j1][k1] - 1] - yTube[j1 - 1], 2.0);
                    NeighborDistance[j1].Add(Math.Pow(a1, 0.5));

                }
            }

            return NeighborDistance;
        }

        /// <summary>
        /// Sums, for each tube, how far its fin-point temperatures and one chosen wall grid point's
        /// temperature sit above an inlet air temperature, in arrays local to this call. The inlet
        /// value comes from segment 1 for InScreen tubes and from segment 10 for all others, so
        /// non-InScreen tubes need at least ten segments. T must already hold solved temperatures.
        /// </summary>
        public void GetFinEfficiencyCheck(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int nSegs)
        {

            //Gets number of columns,rows and total resulting grids
            int Columns = hxData.TubeFinGeometryData.NColumns;
            int Rows = hxData.TubeFinGeometryData.NRows;
            int nrows = Rows * nYGrid;
            int ncols = Columns * nXGrid;
            double stepx = hxData.TubeFinGeometryData.TubeHorizontalSpacing / nXGrid;
            double stepy = hxData.TubeFinGeometryData.TubeVerticalSpacing / nYGrid;
            int totaltubes = tubes.Count;

            int TubeNo;
            double[] FinEfficiency = new double[tubes.Count + 1];
            double[] WallEfficiency = new double[tubes.Count + 1];
            double TAirIn = 0;

            for (int j = 0; j < nrows; j++)
            {
                for (int k = 0; k < ncols; k++)
                {
                    // Only fin points (negative labels) contribute; the tube number is the label's
                    // magnitude.
                    if (TubeNum[j, k] < 0)
                    {
                        TubeNo = TubeNum[j, k] * (-1);
                        if (tubes[TubeNo].Direction == HXTubeDirection.InScreen)
                        {
                            TAirIn = (tubes[TubeNo].Segments[1].TAirIn);
                        }
                        else
                        {
                            TAirIn = (tubes[TubeNo].Segments[10].TAirIn);
                        }
                        // Each fin point adds its excess over TAirIn, so FinEfficiency[n] ends as
                        // a sum over tube n's fin points. WallEfficiency adds the same wall-point
                        // excess once per fin point, so both sums have the same number of terms.
                        FinEfficiency[TubeNo] = (T[j, k] - TAirIn) + FinEfficiency[TubeNo];
                        // % and * share precedence and bind left to right, and / is integer
                        // division. The wall point is therefore row 10 + ((TubeNo − 1) %
                        // Rows)·nYGrid and column 10 + ((TubeNo − 1) / Rows)·nXGrid. Example: Rows
                        // 4, nYGrid 20, TubeNo 6 give row 10 + 1·20 = 30.
                        WallEfficiency[TubeNo] = (T[10 + ((TubeNo - 1) % Rows * nYGrid), 10 + ((TubeNo - 1) / Rows * nXGrid)] - TAirIn) + WallEfficiency[TubeNo];

                    }
                }
            }



        }

        /// <summary>
        /// Counts the fin and interior points of each tube and averages the distance from each fin
        /// point to its tube centre. It then stores that mean distance and the fin area on every
        /// conduction segment of every tube. It must run after CreateGrid and before AssignTWall
        /// and GetFinTemperature, which divide by FinExPoints.
        /// </summary>
        public void GetFinSpecs(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int nSegs)
        {
            //Gets number of columns,rows and total resulting grids
            int Columns = hxData.TubeFinGeometryData.NColumns;
            int Rows = hxData.TubeFinGeometryData.NRows;
            int nrows = Rows * nYGrid;
            int ncols = Columns * nXGrid;
            double stepx = hxData.TubeFinGeometryData.TubeHorizontalSpacing / nXGrid;
            double stepy = hxData.TubeFinGeometryData.TubeVerticalSpacing / nYGrid;

            // The per-tube arrays are replaced on each call, sized tubes.Count + 1 so that they
            // index by tube number from 1.
            FinExPoints = new int[tubes.Count + 1];
            FinBoundPoints = new int[tubes.Count + 1];
            TubeInPoints = new int[tubes.Count + 1];
            FinExArea = new double[tubes.Count + 1];
            TubeInArea = new double[tubes.Count + 1];
            double Len1, Len2;


            double[] FinExLen = new double[tubes.Count + 1];
            double[] CondLen = new double[tubes.Count + 1];
            for (int i = 1; i <= tubes.Count; i++)
            {
                FinExPoints[i] = 0;
                TubeInPoints[i] = 0;
                FinBoundPoints[i] = 0;
                FinExLen[i] = 0;
                CondLen[i] = 0;
            }

            for (int j = 0; j < nrows; j++)
            {
                for (int k = 0; k < ncols; k++)
                {
                    if (TubeNum[j, k] < 0)
                    {
                        // A label −n adds one fin point to tube n and adds its straight-line
                        // distance to the centre stored at xTube[n − 1], yTube[n − 1].
                        FinExPoints[-1 * TubeNum[j, k]]++;
                        Len1 = xGrid[k] - xTube[-1 * TubeNum[j, k] - 1];
                        Len2 = yGrid[j] - yTube[-1 * TubeNum[j, k] - 1];
                        FinExLen[-1 * TubeNum[j, k]] = FinExLen[-1 * TubeNum[j, k]] + Math.Sqrt(Len1 * Len1 + Len2 * Len2);
                    }
                    else if (TubeNum[j, k] > 0)
                    {
                        // Positive labels count the points inside tube n, which feed TubeInArea.
                        TubeInPoints[TubeNum[j, k]]++;
                    }
                }
            }
            // The values depend only on the tube, so every segment from 1 to nSegs receives the
            // same length and area. Example: 200 fin points with stepx = stepy = 0.0005 give an
            // area of 200·2.5E-7 = 5E-5. A tube with no fin points gets 0 / 0, which is NaN in
            // double arithmetic.
            for (int n = 1; n <= nSegs; n++)
            {
                for (int i = 1; i <= tubes.Count; i++)
                {
                    FinExArea[i] = FinExPoints[i] * stepx * stepy;
                    TubeInArea[i] = TubeInPoints[i] * stepx * stepy;
                    // CondLen is the mean fin-point distance from the tube centre. The cast throws
                    // InvalidCastException if a segment is not an HXTFConductionSegment.
                    CondLen[i] = FinExLen[i] / FinExPoints[i];
                    ((HXTFConductionSegment)tubes[i].Segments[n]).FinCondLen = CondLen[i];
                    ((HXTFConductionSegment)tubes[i].Segments[n]).FinSegArea = FinExArea[i];
                }
            }


        }

        /// <summary>
        /// Sums, per tube region, the conduction heat crossing into its boundary points from every
        /// differently labelled neighbour on fin FinNum, scaled by the number of fins in one
        /// segment. The total is stored as that segment's QFin. A positive value means the
        /// surrounding points are hotter. It uses a fixed conductivity of 237 and thickness of
        /// 1.3E-4, and reads T as the last solver left it.
        /// </summary>
        public void GetFinFlux(HXData hxData, TubeList tubes, int FinNum, int nXGrid, int nYGrid, int nSegs)
        {

            //Gets number of columns,rows and total resulting grids
            int Columns = hxData.TubeFinGeometryData.NColumns;
            int Rows = hxData.TubeFinGeometryData.NRows;
            int nrows = Rows * nYGrid;
            int ncols = Columns * nXGrid;
            // FPI is read from tube 1's first segment and applied to every tube.
            double FPI = tubes[1].Segments[1].FPI;
            double k_aluminum = 237.0;
            double FinLength = hxData.TubeFinGeometryData.TubeLength / nSegs;
            double FinThickness = 1.3E-4;
            // The spacings come from the stored grid coordinates rather than from hxData, so they
            // match the points CreateGrid placed.
            double stepx = Math.Abs(xGrid[2] - xGrid[1]);
            double stepy = Math.Abs(yGrid[2] - yGrid[1]);
            // This is the same product GetFlux calls FinsPerSegment: FPI times the segment length
            // over 0.0254. Example: FPI 14 and a segment length of 0.1 give about 55.1.
            double cselectedrperinches = FPI * FinLength / 0.0254;
            int[,] TubeN = new int[nrows, ncols];
            //Arrays with size of #tubes+1
            double[] HeatToTube = new double[tubes.Count + 1];
            for (int j = 0; j < nrows; j++)
            {
                for (int k = 0; k < ncols; k++)
                {
                    // Magnitudes make a tube and its own fin one region, so only faces to another
                    // tube's region or to label 0 count.
                    TubeN[j, k] = Math.Abs(TubeNum[j, k]);
                }
            }

            //Sums conduction heat across tube boundaries
            for (int j = 1; j < (nrows - 1); j++)
            {
                for (int k = 1; k < (ncols - 1); k++)
                {
                    // Each of the four sides is tested separately, so a point on a region corner
                    // can contribute through two faces. Interior-only loops keep every ±1 read in
                    // range.
                    if (TubeN[j, k] != TubeN[j + 1, k])
                    {
                        // A face across rows has width stepx and length |yGrid[j+1] − yGrid[j]|
                        // between centres, giving k·t·N·stepx·ΔT / Δy.
                        HeatToTube[TubeN[j, k]] = cselectedrperinches * FinThickness * k_aluminum * stepx * (T[j + 1, k] - T[j, k]) / Math.Abs(yGrid[j + 1] - yGrid[j]) + HeatToTube[TubeN[j, k]];
                    }
                    if (TubeN[j, k] != TubeN[j - 1, k])
                    {
                        HeatToTube[TubeN[j, k]] = cselectedrperinches * FinThickness * k_aluminum * stepx * (T[j - 1, k] - T[j, k]) / Math.Abs(yGrid[j - 1] - yGrid[j]) + HeatToTube[TubeN[j, k]];
                    }
                    if (TubeN[j, k] != TubeN[j, k + 1])
                    {
                        // A face across columns has height stepy and length |xGrid[k+1] −
                        // xGrid[k]|.
                        HeatToTube[TubeN[j, k]] = cselectedrperinches * FinThickness * k_aluminum * stepy * (T[j, k + 1] - T[j, k]) / Math.Abs(xGrid[k + 1] - xGrid[k]) + HeatToTube[TubeN[j, k]];
                    }
                    if (TubeN[j, k] != TubeN[j, k - 1])
                    {
                        HeatToTube[TubeN[j, k]] = cselectedrperinches * FinThickness * k_aluminum * stepy * (T[j, k - 1] - T[j, k]) / Math.Abs(xGrid[k - 1] - xGrid[k]) + HeatToTube[TubeN[j, k]];
                    }
                }
            }

            // InScreen tubes count segments from the far end: with nSegs 10 and FinNum 3 the value
            // goes to segment 8, while OutScreen tubes use segment 3. Tubes with any other
            // direction receive nothing.
            for (int i = 1; i <= tubes.Count; i++)
            {
                if (tubes[i].Direction == HXTubeDirection.InScreen)
                {
                    tubes[i].Segments[nSegs - FinNum + 1].QFin = HeatToTube[i];
                }
                else if (tubes[i].Direction == HXTubeDirection.OutScreen)
                {
                    tubes[i].Segments[FinNum].QFin = HeatToTube[i];
                }
            }


        }

        /// <summary>
        /// Stores two averages of each tube's fin temperatures on the segment chosen by FinNum and
        /// direction: a plain mean as TFinConv, and a mean weighted by distance from the tube
        /// centre as TFinCond. It needs FinExPoints from GetFinSpecs and a solved T.
        /// </summary>
        public void GetFinTemperature(HXData hxData, TubeList tubes, int FinNum, int nXGrid, int nYGrid, int nSegs)
        {

            //Gets number of columns,rows and total resulting grids
            int Columns = hxData.TubeFinGeometryData.NColumns;
            int Rows = hxData.TubeFinGeometryData.NRows;
            int nrows = Rows * nYGrid;
            int ncols = Columns * nXGrid;
            int TubeNo;
            // The arrays are indexed by tube number and are already zero when created.
            double[] TempAverage = new double[tubes.Count + 1];
            double[] TempAverage1 = new double[tubes.Count + 1];
            double[] TempDist = new double[tubes.Count + 1];
            double wd1, wd2, d;
            //Arrays with size of #tubes+1
            for (int i = 1; i <= tubes.Count; i++)
            {
                TempAverage[i] = 0;
                TempAverage1[i] = 0;
                TempDist[i] = 0;
            }

            for (int j = 0; j < nrows; j++)
            {
                for (int k = 0; k < ncols; k++)
                {
                    if (TubeNum[j, k] < 0)
                    {
                        // Dividing each term by the fin count builds the plain mean in one pass.
                        // The weighted sum and the weight total are kept apart and divided only at
                        // assignment. Example: 300 at distance 0.001 and 310 at 0.003 give a mean
                        // of 305 and a weighted value of (0.3 + 0.93) / 0.004 = 307.5.
                        TempAverage[-1 * TubeNum[j, k]] = T[j, k] / FinExPoints[-1 * TubeNum[j, k]] + TempAverage[-1 * TubeNum[j, k]];
                        wd1 = xGrid[k] - xTube[-1 * TubeNum[j, k] - 1];
                        wd2 = yGrid[j] - yTube[-1 * TubeNum[j, k] - 1];
                        d = Math.Sqrt(wd1 * wd1 + wd2 * wd2);
                        TempAverage1[-1 * TubeNum[j, k]] = T[j, k] * d + TempAverage1[-1 * TubeNum[j, k]];
                        TempDist[-1 * TubeNum[j, k]] = d + TempDist[-1 * TubeNum[j, k]];

                    }
                }
            }


            // The second pass writes a tube's values once for each of its fin points. Every write
            // stores the same two numbers, so the result does not depend on scan order.
            for (int j = 0; j < nrows; j++)
            {
                for (int k = 0; k < ncols; k++)
                {
                    TubeNo = TubeNum[j, k];
                    if (TubeNo < 0)
                    {
                        TubeNo = -1 * TubeNo;
                        // InScreen tubes use segment nSegs − FinNum + 1 and OutScreen tubes
                        // segment FinNum, the same mapping as the flux methods.
                        if (tubes[TubeNo].Direction == HXTubeDirection.InScreen)
                        {
                            tubes[TubeNo].Segments[nSegs - FinNum + 1].TFinConv = TempAverage[TubeNo];
                            tubes[TubeNo].Segments[nSegs - FinNum + 1].TFinCond = TempAverage1[TubeNo] / TempDist[TubeNo];
                        }
                        else if (tubes[TubeNo].Direction == HXTubeDirection.OutScreen)
                        {
                            tubes[TubeNo].Segments[FinNum].TFinConv = TempAverage[TubeNo];
                            tubes[TubeNo].Segments[FinNum].TFinCond = TempAverage1[TubeNo] / TempDist[TubeNo];
                        }

                    }
                }
            }


        }

        /// <summary>
        /// Relaxes fin-point temperatures in place, Gauss–Seidel style, until no fin point changes
        /// by more than 1E-8 relative to the previous sweep. Each update balances conduction to the
        /// grid neighbours against convection to the air from both fin faces. Tube points and
        /// label-0 points are read but never changed, so they act as fixed temperatures. T must
        /// already be set by AssignTWall.
        /// </summary>
        public void ConductionSolver(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int FinNum, string str1, int nSegs)
        {
            //Gets number of columns,rows and total resulting grids
            int Columns = hxData.TubeFinGeometryData.NColumns;
            int Rows = hxData.TubeFinGeometryData.NRows;
            int nrows = Rows * nYGrid;
            int ncols = Columns * nXGrid;


            // stepx and stepy are the tube spacing divided by the per-tube grid count. distxsqr
            // and distysqr are the 1/Δx² and 1/Δy² weights of the five-point stencil.
            double stepx = hxData.TubeFinGeometryData.TubeHorizontalSpacing / nXGrid;
            double stepy = hxData.TubeFinGeometryData.TubeVerticalSpacing / nYGrid;
            double distx = stepx * stepx;
            double disty = stepy * stepy;
            double distxsqr = 1 / distx;
            double distysqr = 1 / disty;

            // a holds the newest and b the previous sweep's fin temperatures. c holds one relative
            // change per grid point at index j·ncols + k.
            double[,] a = new double[nrows, ncols];
            double[,] b = new double[nrows, ncols];
            //Arrays with size of ncols*nrows
            double[] c = new double[nrows * ncols];

            // z counts sweeps; the exit test below does not depend on it, so this solver has no
            // sweep limit.
            int z = 0;
            //[W/m·k]
            double k_aluminum = 237.0;
            double FinThickness = 1.3E-4;
            double h_air, T_air;
            double te;
            int tubeno;

            //Initialize current (a) and previous (b) temperatures
            for (int j = 0; j < nrows; j++)
            {
                for (int k = 0; k < ncols; k++)
                {
                    // a and b start as copies of all of T. Non-fin entries keep those values for
                    // the whole run, since only fin entries are refreshed.
                    b[j, k] = T[j, k];
                    a[j, k] = T[j, k];
                }
            }

            //Iterate for Temperature convergence 
            do
            {
                //Store previous fin temperatures
                int q = 0;
                for (int j = 0; j < nrows; j++)
                {
                    for (int k = 0; k < ncols; k++)
                    {
                        if (TubeNum[j, k] < 0)
                        {
                            // b takes the pre-sweep fin temperatures, which the change test
                            // compares against.
                            b[j, k] = T[j, k];
                        }
                    }
                }
                z++;

                //Iterate for the entire grid to calculate temperature
                for (int j = 0; j < nrows; j++)
                {
                    for (int k = 0; k < ncols; k++)
                    {
                        if (TubeNum[j, k] < 0)
                        {
                            tubeno = TubeNum[j, k] * (-1);
                            // The air coefficient and the mean of inlet and outlet air temperature
                            // come from the segment this fin belongs to, counted from the far end
                            // for InScreen tubes.
                            if (tubes[tubeno].Direction == HXTubeDirection.InScreen)
                            {
                                h_air = tubes[tubeno].Segments[nSegs - FinNum + 1].AHTC;
                                T_air = 0.5 * (tubes[tubeno].Segments[nSegs - FinNum + 1].TAirIn + tubes[tubeno].Segments[nSegs - FinNum + 1].TAirOut);
                            }
                            else
                            {
                                h_air = tubes[tubeno].Segments[FinNum].AHTC;
                                T_air = 0.5 * (tubes[tubeno].Segments[FinNum].TAirIn + tubes[tubeno].Segments[FinNum].TAirOut);
                            }
                            // te = 2h/(k·t) weights convection from both faces of a fin of
                            // thickness t. Example: h 50, k 237 and t 1.3E-4 give about 3246,
                            // small beside 1/Δx² = 4E6 at Δx = 0.0005.
                            te = (2 * h_air) / (k_aluminum * FinThickness);
                            // Points on the grid edge leave out the neighbours that do not exist,
                            // which makes the edge insulated. Each divisor counts one weight per
                            // neighbour used. T/distx in some branches equals T·distxsqr.
                            if ((j == 0) && (k == 0))
                            {
                                T[j, k] = (T[j, k + 1] * distxsqr + T[j + 1, k] * distysqr + (2 * h_air * T_air / (k_aluminum * FinThickness))) / (distxsqr + distysqr + te);
                            }
                            else if (j == (nrows - 1) && k == 0)
                            {
                                T[j, k] = (T[j, k + 1] / distx + T[j - 1, k] / disty + (2 * h_air * T_air / (k_aluminum * FinThickness))) / (distxsqr + distysqr + te);
                            }
                            else if (j == (nrows - 1) && k == (ncols - 1))
                            {
                                T[j, k] = (T[j, k - 1] / distx + T[j - 1, k] / disty + (2 * h_air * T_air / (k_aluminum * FinThickness))) / (distxsqr + distysqr + te);
                            }
                            else if (j == 0 && k == (ncols - 1))
                            {
                                T[j, k] = (T[j, k - 1] / distx + T[j + 1, k] / disty + (2 * h_air * T_air / (k_aluminum * FinThickness))) / (distxsqr + distysqr + te);
                            }
                            else if (j == 0)
                            {
                                // Top-row point: left, right and lower neighbours only.
                                T[j, k] = (T[j, k - 1] * distxsqr + T[j, k + 1] * distxsqr + T[j + 1, k] * distysqr + (2 * h_air * T_air / (k_aluminum * FinThickness))) / (distxsqr + distxsqr + distysqr + te);
                            }
                            else if (j == (nrows - 1))
                            {
                                T[j, k] = (T[j, k - 1] * distxsqr + T[j, k + 1] * distxsqr + T[j - 1, k] * distysqr + (2 * h_air * T_air / (k_aluminum * FinThickness))) / (distxsqr + distxsqr + distysqr + te);
                            }
                            else if (k == (ncols - 1))
                            {
                                // Last-column point: left, upper and lower neighbours, hence two
                                // distysqr weights in the divisor.
                                T[j, k] = (T[j, k - 1] * distxsqr + T[j - 1, k] * distysqr + T[j + 1, k] * distysqr + (2 * h_air * T_air / (k_aluminum * FinThickness))) / (distxsqr + distysqr + distysqr + te);

                            }
                            else if (k == 0)
                            {
                                T[j, k] = (T[j, k + 1] * distxsqr + T[j - 1, k] * distysqr + T[j + 1, k] * distysqr + (2 * h_air * T_air / (k_aluminum * FinThickness))) / (distxsqr + distysqr + distysqr + te);
                            }
                            else
                            {
                                // Interior update T = (Σ T_nb/Δ² + te·T_air) / (Σ 1/Δ² + te), the
                                // value that makes the point's net heat zero. Neighbours already
                                // updated in this sweep are used at once, which is what makes the
                                // sweep Gauss–Seidel.
                                T[j, k] = (T[j, k + 1] * distxsqr + T[j, k - 1] * distxsqr + T[j - 1, k] * distysqr + T[j + 1, k] * distysqr + (2 * h_air * T_air / (k_aluminum * FinThickness))) / (distxsqr + distxsqr + distysqr + distysqr + te);
                            }
                        }
                    }
                }

                //Store updated fin temperatures
                for (int j = 0; j < nrows; j++)
                {
                    for (int k = 0; k < ncols; k++)
                    {
                        if (TubeNum[j, k] < 0)
                        {
                            // Only fin entries of a are refreshed, matching b.
                            a[j, k] = T[j, k];
                        }
                    }
                }

                // The last sort moved old changes into any slot, so c is cleared each sweep.
                Array.Clear(c, 0, c.Length);
                // q advances at every grid point, so each fin point's change lands in slot j·ncols
                // + k and the other slots stay 0 after the clear.
                for (int j = 0; j < nrows; j++)
                {
                    for (int k = 0; k < ncols; k++)
                    {
                        if (TubeNum[j, k] < 0)
                        {
                            // Change relative to the previous sweep. An old temperature of 0 with
                            // a different new value makes the ratio infinite, which keeps the loop
                            // running.
                            c[q] = Math.Abs((a[j, k] - b[j, k]) / b[j, k]);
                        }
                        q++;
                    }
                }
                // An ascending sort puts the largest change in the last slot, which the exit test
                // reads.
                Array.Sort(c);
            } while (c[nrows * ncols - 1] > 1.0E-8);



        }

        /// <summary>
        /// Runs the same in-place relaxation as ConductionSolver, but a neighbour labelled 0 is
        /// dropped from both the numerator and the divisor, so fin sides next to empty cells are
        /// insulated. It always runs exactly 1000 sweeps; the relative changes are computed on each
        /// sweep but do not end the loop.
        /// </summary>
        public void ConductionSolver_JAGGED(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int FinNum, string str1, int nSegs)
        {
            //Gets number of columns,rows and total resulting grids
            int Columns = hxData.TubeFinGeometryData.NColumns;
            int Rows = hxData.TubeFinGeometryData.NRows;
            int nrows = Rows * nYGrid;
            int ncols = Columns * nXGrid;

            //Grid Spacing
            double stepx = hxData.TubeFinGeometryData.TubeHorizontalSpacing / nXGrid;
            double stepy = hxData.TubeFinGeometryData.TubeVerticalSpacing / nYGrid;
            double distx = stepx * stepx;
            double disty = stepy * stepy;
            double distxsqr = 1 / distx;
            double distysqr = 1 / disty;

            double[,] a = new double[nrows, ncols];
            double[,] b = new double[nrows, ncols];
            //Arrays with size of ncols*nrows
            double[] c = new double[nrows * ncols];

            int z = 0;
            //[W/m·k]
            double k_aluminum = 237.0;
            double FinThickness = 1.3E-4;
            double h_air, T_air;
            double te;
            int tubeno;

            //Initialize current (a) and previous (b) temperatures
            int[] tick = new int[4];

            for (int j = 0; j < nrows; j++)
            {
                for (int k = 0; k < ncols; k++)
                {
                    // a and b start as full copies of T; only fin entries change afterwards.
                    b[j, k] = T[j, k];
                    a[j, k] = T[j, k];
                }
            }

            //Iterate for Temperature convergence 
            do
            {
                //Store previous fin temperatures
                int q = 0;
                for (int j = 0; j < nrows; j++)
                {
                    for (int k = 0; k < ncols; k++)
                    {
                        if (TubeNum[j, k] < 0)
                        {
                            // b keeps the pre-sweep fin temperatures for the relative-change
                            // array.
                            b[j, k] = T[j, k];
                        }
                    }
                }
                z++;
                //Iterate for the entire grid to calculate temperature
                for (int j = 0; j < nrows; j++)
                {
                    for (int k = 0; k < ncols; k++)
                    {
                        //Set tick value
                        for (int i1 = 0; i1 < 4; i1++)
                        {
                            // tick holds one 0/1 weight per side: 0 up (j−1), 1 right (k+1), 2
                            // down (j+1), 3 left (k−1). All start at 1 for each point, and a side
                            // is zeroed when its neighbour has label 0.
                            tick[i1] = 1;
                        }


                        if (TubeNum[j, k] < 0)
                        {
                            tubeno = TubeNum[j, k] * (-1);
                            if (tubes[tubeno].Direction == HXTubeDirection.InScreen)
                            {
                                // The segment and air temperature choice matches ConductionSolver:
                                // far-end counting for InScreen, FinNum otherwise.
                                h_air = tubes[tubeno].Segments[nSegs - FinNum + 1].AHTC;
                                T_air = 0.5 * (tubes[tubeno].Segments[nSegs - FinNum + 1].TAirIn + tubes[tubeno].Segments[nSegs - FinNum + 1].TAirOut);
                            }
                            else
                            {
                                h_air = tubes[tubeno].Segments[FinNum].AHTC;
                                T_air = 0.5 * (tubes[tubeno].Segments[FinNum].TAirIn + tubes[tubeno].Segments[FinNum].TAirOut);
                            }
                            te = (2 * h_air) / (k_aluminum * FinThickness);
                            // Only neighbours that exist on this part of the grid edge are tested.
                            // A zeroed tick removes both the neighbour's term and its weight. With
                            // every side zeroed, the update reduces to te·T_air / te, so the point
                            // takes the air temperature when h is non-zero.
                            if (j == 0 && k == 0)
                            {
                                if (TubeNum[j + 1, k] == 0)
                                {
                                    tick[2] = 0;
                                }
                                if (TubeNum[j, k + 1] == 0)
                                {
                                    tick[1] = 0;
                                }
                                T[j, k] = (T[j, k + 1] * tick[1] * distxsqr + T[j + 1, k] * tick[2] * distysqr + (2 * h_air * T_air / (k_aluminum * FinThickness))) / (tick[1] * distxsqr + tick[2] * distysqr + te);
                            }
                            else if (j == (nrows - 1) && k == 0)
                            {
                                if (TubeNum[j - 1, k] == 0)
                                {
                                    tick[0] = 0;
                                }
                                if (TubeNum[j, k + 1] == 0)
                                {
                                    tick[1] = 0;
                                }
                                T[j, k] = (T[j, k + 1] * tick[1] / distx + T[j - 1, k] * tick[0] / disty + (2 * h_air * T_air / (k_aluminum * FinThickness))) / (tick[1] * distxsqr + tick[0] * distysqr + te);
                            }
                            else if (j == (nrows - 1) && k == (ncols - 1))
                            {
                                if (TubeNum[j - 1, k] == 0)
                                {
                                    tick[0] = 0;
                                }
                                if (TubeNum[j, k - 1] == 0)
                                {
                                    tick[3] = 0;
                                }
                                T[j, k] = (T[j, k - 1] * tick[3] / distx + T[j - 1, k] * tick[0] / disty + (2 * h_air * T_air / (k_aluminum * FinThickness))) / (distxsqr * tick[3] + distysqr * tick[0] + te);
                            }
                            else if (j == 0 && k == (ncols - 1))
                            {
                                if (TubeNum[j + 1, k] == 0)
                                {
                                    tick[2] = 0;
                                }
                                if (TubeNum[j, k - 1] == 0)
                                {
                                    tick[3] = 0;
                                }
                                T[j, k] = (T[j, k - 1] * tick[3] / distx + T[j + 1, k] * tick[2] / disty + (2 * h_air * T_air / (k_aluminum * FinThickness))) / (distxsqr * tick[3] + distysqr * tick[2] + te);
                            }
                            else if (j == 0)
                            {
                                if (TubeNum[j + 1, k] == 0)
                                {
                                    tick[2] = 0;
                                }
                                if (TubeNum[j, k - 1] == 0)
                                {
                                    tick[3] = 0;
                                }
                                if (TubeNum[j, k + 1] == 0)
                                {
                                    tick[1] = 0;
                                }
                                // Top-row point with up to three open sides, each weighted by its
                                // tick.
                                T[j, k] = (T[j, k - 1] * tick[3] * distxsqr + T[j, k + 1] * tick[1] * distxsqr + T[j + 1, k] * tick[2] * distysqr + (2 * h_air * T_air / (k_aluminum * FinThickness))) / (tick[3] * distxsqr + tick[1] * distxsqr + tick[2] * distysqr + te);


                            }
                            else if (j == (nrows - 1))
                            {
                                if (TubeNum[j - 1, k] == 0)
                                {
                                    tick[0] = 0;
                                }
                                if (TubeNum[j, k - 1] == 0)
                                {
                                    tick[3] = 0;
                                }
                                if (TubeNum[j, k + 1] == 0)
                                {
                                    tick[1] = 0;
                                }
                                T[j, k] = (T[j, k - 1] * tick[3] * distxsqr + T[j, k + 1] * tick[1] * distxsqr + T[j - 1, k] * tick[0] * distysqr + (2 * h_air * T_air / (k_aluminum * FinThickness))) / (tick[3] * distxsqr + tick[1] * distxsqr + tick[0] * distysqr + te);

                            }
                            else if ((k == (ncols - 1)))
                            {
                                if ((TubeNum[j - 1, k] == 0))
                                {
                                    tick[0] = 0;
                                }
                                if (TubeNum[j, k - 1] == 0)
                                {
                                    tick[3] = 0;
                                }
                                if ((TubeNum[j + 1, k] == 0))
                                {
                                    tick[2] = 0;
                                }
                                T[j, k] = (T[j, k - 1] * tick[3] * distxsqr + T[j - 1, k] * tick[0] * distysqr + T[j + 1, k] * tick[2] * distysqr + (2 * h_air * T_air / (k_aluminum * FinThickness))) / (tick[3] * distxsqr + tick[0] * distysqr + tick[2] * distysqr + te);

                            }
                            else if (k == 0)
                            {
                                if (TubeNum[j - 1, k] == 0)
                                {
                                    tick[0] = 0;
                                }
                                if (TubeNum[j, k + 1] == 0)
                                {
                                    tick[1] = 0;
                                }
                                if (TubeNum[j + 1, k] == 0)
                                {
                                    tick[2] = 0;
                                }
                                T[j, k] = (T[j, k + 1] * tick[1] * distxsqr + T[j - 1, k] * tick[0] * distysqr + T[j + 1, k] * tick[2] * distysqr + (2 * h_air * T_air / (k_aluminum * FinThickness))) / (tick[1] * distxsqr + tick[2] * distysqr + tick[0] * distysqr + te);
                            }
                            else
                            {
                                if (TubeNum[j - 1, k] == 0)
                                {
                                    tick[0] = 0;
                                }
                                if (TubeNum[j, k + 1] == 0)
                                {
                                    tick[1] = 0;
                                }
                                if (TubeNum[j, k - 1] == 0)
                                {
                                    tick[3] = 0;
                                }
                                if (TubeNum[j + 1, k] == 0)
                                {
                                    tick[2] = 0;
                                }
                                // Interior point: all four sides masked by label 0 where needed,
                                // then the same balance as in ConductionSolver.
                                T[j, k] = (T[j, k + 1] * tick[1] * distxsqr + T[j, k - 1] * tick[3] * distxsqr + T[j - 1, k] * tick[0] * distysqr + T[j + 1, k] * tick[2] * distysqr + (2 * h_air * T_air / (k_aluminum * FinThickness))) / (tick[1] * distxsqr + tick[3] * distxsqr + tick[2] * distysqr + tick[0] * distysqr + te);

                            }
                        }
                    }
                }

                //Store updated fin temperatures
                for (int j = 0; j < nrows; j++)
                {
                    for (int k = 0; k < ncols; k++)
                    {
                        if (TubeNum[j, k] < 0)
                        {
                            a[j, k] = T[j, k];
                        }
                    }
                }

                for (int j = 0; j < nrows; j++)
                {
                    for (int k = 0; k < ncols; k++)
                    {
                        if (TubeNum[j, k] < 0)
                        {
                            // q advances at every point, as in ConductionSolver, so fin changes
                            // sit at j·ncols + k.
                            c[q] = Math.Abs((a[j, k] - b[j, k]) / b[j, k]);
                        }
                        q++;
                    }
                }
                Array.Sort(c);
            } while (z < 1000);
        }

        /// <summary>
        /// Computes a net conduction flux k·Σ(T_nb − T)/Δ at every grid point, including tube and
        /// empty points, into a local array and a running total. Neighbours labelled 0 are masked.
        /// Away from the corners, a neighbour is also masked when CUTS[FinNum, own label, neighbour
        /// label] is exactly 0. CUTS must therefore cover index FinNum and every label magnitude, 0
        /// included.
        /// </summary>
        public void PlotFlux(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int FinNum, string str1, int nSegs, double[,,] CUTS)
        {
            //Gets number of columns,rows and total resulting grids
            int Columns = hxData.TubeFinGeometryData.NColumns;
            int Rows = hxData.TubeFinGeometryData.NRows;
            int nrows = Rows * nYGrid;
            int ncols = Columns * nXGrid;

            double stepx = hxData.TubeFinGeometryData.TubeHorizontalSpacing / nXGrid;
            double stepy = hxData.TubeFinGeometryData.TubeVerticalSpacing / nYGrid;
            double distx = stepx * stepx;
            double disty = stepy * stepy;
            double distxsqr = 1 / distx;
            double distysqr = 1 / disty;

            // q is sized like the grid and holds one flux value per point.
            double[,] q = new double[nrows, ncols];

            double k_aluminum = 237.0;
            int[] ticks = new int[4];
            double qy1, qx1, qy2, qx2;
            double qysum = 0.0;

            //Iterate for the entire grid to calculate heat flux
            for (int j = 0; j < nrows; j++)
            {
                for (int k = 0; k < ncols; k++)
                {
                    //Set Ticks
                    for (int i = 0; i < 4; i++)
                    {
                        // Same side numbering as the solvers: 0 up, 1 right, 2 down, 3 left.
                        ticks[i] = 1;
                    }
                    if (j == 0 && k == 0)
                    {
                        if (TubeNum[j + 1, k] == 0)
                        {
                            ticks[2] = 0;
                        }
                        if (TubeNum[j, k + 1] == 0)
                        {
                            ticks[1] = 0;
                        }
                        // The qy names hold left-right (k) differences, divided by stepx below.
                        // The qx names hold up-down (j) differences, divided by stepy.
                        qy2 = ticks[1] * (T[j, k + 1] - T[j, k]);
                        qx2 = ticks[2] * (T[j + 1, k] - T[j, k]);
                        // Example: a right neighbour 1 degree hotter, with stepx 0.0005, adds
                        // 237·1 / 0.0005 = 474000 to this point's flux.
                        q[j, k] = k_aluminum * qy2 / stepx + k_aluminum * qx2 / stepy;
                    }
                    else if (j == (nrows - 1) && k == 0)
                    {
                        if (TubeNum[j - 1, k] == 0)
                        {
                            ticks[0] = 0;
                        }
                        if (TubeNum[j, k + 1] == 0)
                        {
                            ticks[1] = 0;
                        }
                        qy2 = ticks[1] * (T[j, k + 1] - T[j, k]);
                        qx1 = ticks[0] * (T[j - 1, k] - T[j, k]);
                        q[j, k] = k_aluminum * qy2 / stepx + k_aluminum * qx1 / stepy;
                    }
                    else if (j == (nrows - 1) && k == (ncols - 1))
                    {
                        if (TubeNum[j - 1, k] == 0)
                        {
                            ticks[0] = 0;
                        }
                        if (TubeNum[j, k - 1] == 0)
                        {
                            ticks[3] = 0;
                        }
                        qy1 = ticks[3] * (T[j, k - 1] - T[j, k]);
                        qx1 = ticks[0] * (T[j - 1, k] - T[j, k]);
                        q[j, k] = k_aluminum * qy1 / stepx + k_aluminum * qx1 / stepy;
                    }
                    else if (j == 0 && k == (ncols - 1))
                    {
                        if (TubeNum[j + 1, k] == 0)
                        {
                            ticks[2] = 0;
                        }
                        if (TubeNum[j, k - 1] == 0)
                        {
                            ticks[3] = 0;
                        }
                        qy1 = ticks[3] * (T[j, k - 1] - T[j, k]);
                        qx2 = ticks[2] * (T[j + 1, k] - T[j, k]);
                        q[j, k] = k_aluminum * qy1 / stepx + k_aluminum * qx2 / stepy;
                    }
                    else if (j == 0)
                    {
                        if (TubeNum[j + 1, k] == 0)
                        {
                            ticks[2] = 0;
                        }
                        if (TubeNum[j, k - 1] == 0)
                        {
                            ticks[3] = 0;
                        }
                        if (TubeNum[j, k + 1] == 0)
                        {
                            ticks[1] = 0;
                        }
                        // CUTS is looked up for the label pair even when the neighbour's label is
                        // 0; that side is already masked by the test above. A tube paired with
                        // itself must have a non-zero CUTS entry, or links between points of the
                        // same tube are cut too.
                        if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k + 1])] == 0.0)
                        {
                            ticks[1] = 0;
                        }
                        if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k - 1])] == 0.0)
                        {
                            ticks[3] = 0;
                        }
                        if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j + 1, k])] == 0.0)
                        {
                            ticks[2] = 0;
                        }
                        qy1 = ticks[3] * (T[j, k - 1] - T[j, k]);
                        qx2 = ticks[2] * (T[j + 1, k] - T[j, k]);
                        qy2 = ticks[1] * (T[j, k + 1] - T[j, k]);
                        q[j, k] = k_aluminum * qy1 / stepx + k_aluminum * qx2 / stepy + k_aluminum * qy2 / stepx;
                    }
                    else if (j == (nrows - 1))
                    {
                        if (TubeNum[j - 1, k] == 0)
                        {
                            ticks[0] = 0;
                        }
                        if (TubeNum[j, k - 1] == 0)
                        {
                            ticks[3] = 0;
                        }
                        if (TubeNum[j, k + 1] == 0)
                        {
                            ticks[1] = 0;
                        }
                        if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k + 1])] == 0.0)
                        {
                            ticks[1] = 0;
                        }
                        if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k - 1])] == 0.0)
                        {
                            ticks[3] = 0;
                        }
                        if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j - 1, k])] == 0.0)
                        {
                            ticks[0] = 0;
                        }
                        qy1 = ticks[3] * (T[j, k - 1] - T[j, k]);
                        qx1 = ticks[0] * (T[j - 1, k] - T[j, k]);
                        qy2 = ticks[1] * (T[j, k + 1] - T[j, k]);
                        q[j, k] = k_aluminum * qy1 / stepx + k_aluminum * qx1 / stepy + k_aluminum * qy2 / stepx;
                    }
                    else if ((k == (ncols - 1)))
                    {
                        if ((TubeNum[j - 1, k] == 0))
                        {
                            ticks[0] = 0;
                        }
                        if (TubeNum[j, k - 1] == 0)
                        {
                            ticks[3] = 0;
                        }
                        if ((TubeNum[j + 1, k] == 0))
                        {
                            ticks[2] = 0;
                        }
                        if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j + 1, k])] == 0.0)
                        {
                            ticks[2] = 0;
                        }
                        if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j - 1, k])] == 0.0)
                        {
                            ticks[0] = 0;
                        }
                        if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k - 1])] == 0.0)
                        {
                            ticks[3] = 0;
                        }
                        qy1 = ticks[3] * (T[j, k - 1] - T[j, k]);
                        qx1 = ticks[0] * (T[j - 1, k] - T[j, k]);
                        qx2 = ticks[2] * (T[j + 1, k] - T[j, k]);
                        q[j, k] = k_aluminum * qy1 / stepx + k_aluminum * qx1 / stepy + k_aluminum * qx2 / stepy;
                    }
                    else if (k == 0)
                    {
                        if (TubeNum[j + 1, k] == 0)
                        {
                            ticks[2] = 0;
                        }
                        if (TubeNum[j, k + 1] == 0)
                        {
                            ticks[1] = 0;
                        }
                        if (TubeNum[j - 1, k] == 0)
                        {
                            ticks[0] = 0;
                        }
                        if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j + 1, k])] == 0.0)
                        {
                            ticks[2] = 0;
                        }
                        if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j - 1, k])] == 0.0)
                        {
                            ticks[0] = 0;
                        }
                        if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k + 1])] == 0.0)
                        {
                            ticks[1] = 0;
                        }
                        qy2 = ticks[1] * (T[j, k + 1] - T[j, k]);
                        qx1 = ticks[0] * (T[j - 1, k] - T[j, k]);
                        qx2 = ticks[2] * (T[j + 1, k] - T[j, k]);
                        q[j, k] = k_aluminum * qy2 / stepx + k_aluminum * qx1 / stepy + k_aluminum * qx2 / stepy;
                    }
                    else
                    {
                        if (TubeNum[j - 1, k] == 0)
                        {
                            ticks[0] = 0;
                        }
                        if (TubeNum[j, k + 1] == 0)
                        {
                            ticks[1] = 0;
                        }
                        if (TubeNum[j, k - 1] == 0)
                        {
                            ticks[3] = 0;
                        }
                        if (TubeNum[j + 1, k] == 0)
                        {
                            ticks[2] = 0;
                        }
                        if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j + 1, k])] == 0.0)
                        {
                            ticks[2] = 0;
                        }
                        if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j - 1, k])] == 0.0)
                        {
                            ticks[0] = 0;
                        }
                        if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k + 1])] == 0.0)
                        {
                            ticks[1] = 0;
                        }
                        if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k - 1])] == 0.0)
                        {
                            ticks[3] = 0;
                        }
                        qy2 = ticks[1] * (T[j, k + 1] - T[j, k]);
                        qx1 = ticks[0] * (T[j - 1, k] - T[j, k]);
                        qx2 = ticks[2] * (T[j + 1, k] - T[j, k]);
                        qy1 = ticks[3] * (T[j, k - 1] - T[j, k]);
                        q[j, k] = k_aluminum * qy2 / stepx + k_aluminum * qx1 / stepy + k_aluminum * qx2 / stepy + k_aluminum * qy1 / stepx;
                    }

                    // qysum is the sum of q over the whole grid, in row-major order.
                    qysum = qysum + q[j, k];

                }
            }


        }

        /// <summary>
        /// Relaxes fin temperatures like ConductionSolver_JAGGED, with sides masked by label 0 and,
        /// off the corners, by a zero CUTS entry for the pair of labels. It stops once the largest
        /// relative change among fin points is at most 1E-6. Only fin points enter the test, packed
        /// densely into l, so no clearing is needed between sweeps. It needs at least one fin
        /// point: with none, l is empty and the exit test reads l[−1], which throws.
        /// </summary>
        public void ConductionSolver_JAGGED_CUT(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int FinNum, string str1, int nSegs, double[,,] CUTS)
        {
            //Gets number of columns,rows and total resulting grids
            int Columns = hxData.TubeFinGeometryData.NColumns;
            int Rows = hxData.TubeFinGeometryData.NRows;
            int nrows = Rows * nYGrid;
            int ncols = Columns * nXGrid;

            //Grid Spacing
            double stepx = hxData.TubeFinGeometryData.TubeHorizontalSpacing / nXGrid;
            double stepy = hxData.TubeFinGeometryData.TubeVerticalSpacing / nYGrid;
            double distx = stepx * stepx;
            double disty = stepy * stepy;
            double distxsqr = 1 / distx;
            double distysqr = 1 / disty;

            double[,] a = new double[nrows, ncols];
            double[,] b = new double[nrows, ncols];

            int z = 0;
            //[W/m·k]
            double thermalcond = 237.0;
            double FinThickness = 1.3E-4;
            double h_air, T_air;
            double te;
            int tubeno;

            int[] tick = new int[4];
            // The fin-point count fixes the size of l, and each sweep writes exactly that many
            // entries.
            int count = 0;
            for (int j = 0; j < nrows; j++)
            {
                for (int k = 0; k < ncols; k++)
                {
                    if (TubeNum[j, k] < 0)
                    {
                        count++;
                    }
                }
            }
            double[] l = new double[count];

            //Initialize current (a) and previous (b) temperatures
            for (int j = 0; j < nrows; j++)
            {
                for (int k = 0; k < ncols; k++)
                {
                    // a and b start as copies of T; only fin entries are refreshed later.
                    b[j, k] = T[j, k];
                    a[j, k] = T[j, k];
                }
            }

            //Iterate for Temperature convergence 
            do
            {
                //Store previous fin temperatures
                int q = 0;
                for (int j = 0; j < nrows; j++)
                {
                    for (int k = 0; k < ncols; k++)
                    {
                        if (TubeNum[j, k] < 0)
                        {
                            b[j, k] = T[j, k];
                        }
                    }
                }
                z++;
                //Iterate for the entire grid to calculate temperature
                for (int j = 0; j < nrows; j++)
                {
                    for (int k = 0; k < ncols; k++)
                    {
                        //Set tick value
                        for (int i1 = 0; i1 < 4; i1++)
                        {
                            tick[i1] = 1;
                        }

                        // thermalcond is reset to 237 at every point and FinThermalCond copies it,
                        // so the switch applied to points beside a tube still leaves 237 in this
                        // method.
                        thermalcond = 237.0;
                        var FinThermalCond = thermalcond;

                        //FIN GRID POINTS
                        if (TubeNum[j, k] < 0)
                        {
                            // The tube number is the label's magnitude; it picks the segment whose
                            // air coefficient and mean air temperature feed the convection term.
                            tubeno = TubeNum[j, k] * (-1);
                            if (tubes[tubeno].Direction == HXTubeDirection.InScreen)
                            {
                                h_air = tubes[tubeno].Segments[nSegs - FinNum + 1].AHTC;
                                T_air = 0.5 * (tubes[tubeno].Segments[nSegs - FinNum + 1].TAirIn + tubes[tubeno].Segments[nSegs - FinNum + 1].TAirOut);
                            }
                            else
                            {
                                h_air = tubes[tubeno].Segments[FinNum].AHTC;
                                T_air = 0.5 * (tubes[tubeno].Segments[FinNum].TAirIn + tubes[tubeno].Segments[FinNum].TAirOut);
                            }

                            // te uses the conductivity as it stands before the tube-neighbour
                            // switch. Both values are 237 here, so te and the air term agree.
                            te = (2 * h_air) / (thermalcond * FinThickness);
                            if (j == 0 && k == 0)
                            {
                                if ((TubeNum[j + 1, k] != 0))
                                {
                                    if (TubeNum[j + 1, k] == 0)
                                    {
                                        tick[2] = 0;
                                    }
                                }
                                if ((TubeNum[j, k + 1] != 0))
                                {
                                    if ((TubeNum[j, k + 1] == 0))
                                    {
                                        tick[1] = 0;
                                    }
                                }
                                if (TubeNum[j + 1, k] > 0 || TubeNum[j, k + 1] > 0)
                                {
                                    thermalcond = FinThermalCond;
                                }
                                T[j, k] = (T[j, k + 1] * tick[1] * distxsqr + T[j + 1, k] * tick[2] * distysqr + (2 * h_air * T_air / (thermalcond * FinThickness))) / (tick[1] * distxsqr + tick[2] * distysqr + te);
                            }
                            else if (j == (nrows - 1) && k == 0)
                            {
                                if ((TubeNum[j - 1, k] != 0))
                                {
                                    if ((TubeNum[j - 1, k] == 0))
                                    {
                                        tick[0] = 0;
                                    }
                                }
                                if ((TubeNum[j, k + 1] != 0))
                                {
                                    if ((TubeNum[j, k + 1] == 0))
                                    {
                                        tick[1] = 0;
                                    }
                                }
                                if (TubeNum[j - 1, k] > 0 || TubeNum[j, k + 1] > 0)
                                {
                                    thermalcond = FinThermalCond;
                                }
                                T[j, k] = (T[j, k + 1] * tick[1] / distx + T[j - 1, k] * tick[0] / disty + (2 * h_air * T_air / (thermalcond * FinThickness))) / (tick[1] * distxsqr + tick[0] * distysqr + te);
                            }
                            else if (j == (nrows - 1) && k == (ncols - 1))
                            {
                                if ((TubeNum[j - 1, k] != 0))
                                {
                                    if ((TubeNum[j - 1, k] == 0))
                                    {
                                        tick[0] = 0;
                                    }
                                }
                                if ((TubeNum[j, k - 1] != 0))
                                {
                                    if ((TubeNum[j, k - 1] == 0))
                                    {
                                        tick[3] = 0;
                                    }
                                }
                                if (TubeNum[j - 1, k] > 0 || TubeNum[j, k - 1] > 0)
                                {
                                    thermalcond = FinThermalCond;
                                }
                                T[j, k] = (T[j, k - 1] * tick[3] / distx + T[j - 1, k] * tick[0] / disty + (2 * h_air * T_air / (thermalcond * FinThickness))) / (distxsqr * tick[3] + distysqr * tick[0] + te);
                            }
                            else if (j == 0 && k == (ncols - 1))
                            {
                                if ((TubeNum[j + 1, k] != 0))
                                {
                                    if ((TubeNum[j + 1, k] == 0))
                                    {
                                        tick[2] = 0;
                                    }
                                }
                                if ((TubeNum[j, k - 1] != 0))
                                {
                                    if ((TubeNum[j, k - 1] == 0))
                                    {
                                        tick[3] = 0;
                                    }
                                }
                                if (TubeNum[j + 1, k] > 0 || TubeNum[j, k - 1] > 0)
                                {
                                    thermalcond = FinThermalCond;
                                }
                                T[j, k] = (T[j, k - 1] * tick[3] / distx + T[j + 1, k] * tick[2] / disty + (2 * h_air * T_air / (thermalcond * FinThickness))) / (distxsqr * tick[3] + distysqr * tick[2] + te);
                            }
                            else if (j == 0)
                            {
                                // Label-0 neighbours are masked first; a zero CUTS entry can then
                                // close any side that is still open.
                                if (TubeNum[j + 1, k] == 0)
                                {
                                    tick[2] = 0;
                                }
                                if (TubeNum[j, k - 1] == 0)
                                {
                                    tick[3] = 0;
                                }
                                if (TubeNum[j, k + 1] == 0)
                                {
                                    tick[1] = 0;
                                }
                                // Each CUTS lookup is guarded by a non-zero neighbour label, so
                                // CUTS entries for label 0 are never read in this method. A zero
                                // entry cuts the link even between two fin points.
                                if (TubeNum[j, k + 1] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k + 1])] == 0.0)
                                    {
                                        tick[1] = 0;
                                    }
                                }
                                if (TubeNum[j, k - 1] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k - 1])] == 0.0)
                                    {
                                        tick[3] = 0;
                                    }
                                }
                                if (TubeNum[j + 1, k] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j + 1, k])] == 0.0)
                                    {
                                        tick[2] = 0;
                                    }
                                }

                                // A neighbour inside a tube (positive label) selects
                                // FinThermalCond for this point's air terms.
                                if (TubeNum[j + 1, k] > 0 || TubeNum[j, k + 1] > 0 || TubeNum[j, k - 1] > 0)
                                {
                                    thermalcond = FinThermalCond;
                                }
                                // Top-row balance with ticks applied to the three possible sides,
                                // then the usual division by the open weights plus te.
                                T[j, k] = (T[j, k - 1] * tick[3] * distxsqr + T[j, k + 1] * tick[1] * distxsqr + T[j + 1, k] * tick[2] * distysqr + (2 * h_air * T_air / (thermalcond * FinThickness))) / (tick[3] * distxsqr + tick[1] * distxsqr + tick[2] * distysqr + te);


                            }
                            else if (j == (nrows - 1))
                            {
                                if (TubeNum[j - 1, k] == 0)
                                {
                                    tick[0] = 0;
                                }
                                if (TubeNum[j, k - 1] == 0)
                                {
                                    tick[3] = 0;
                                }
                                if (TubeNum[j, k + 1] == 0)
                                {
                                    tick[1] = 0;
                                }
                                if (TubeNum[j, k + 1] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k + 1])] == 0)
                                    {
                                        tick[1] = 0;
                                    }
                                }
                                if (TubeNum[j, k - 1] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k - 1])] == 0)
                                    {
                                        tick[3] = 0;
                                    }
                                }
                                if (TubeNum[j - 1, k] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j - 1, k])] == 0.0)
                                    {
                                        tick[0] = 0;
                                    }
                                }
                                if (TubeNum[j - 1, k] > 0 || TubeNum[j, k + 1] > 0 || TubeNum[j, k - 1] > 0)
                                {
                                    thermalcond = FinThermalCond;
                                }
                                T[j, k] = (T[j, k - 1] * tick[3] * distxsqr + T[j, k + 1] * tick[1] * distxsqr + T[j - 1, k] * tick[0] * distysqr + (2 * h_air * T_air / (thermalcond * FinThickness))) / (tick[3] * distxsqr + tick[1] * distxsqr + tick[0] * distysqr + te);

                            }
                            else if ((k == (ncols - 1)))
                            {
                                if ((TubeNum[j - 1, k] == 0))
                                {
                                    tick[0] = 0;
                                }
                                if (TubeNum[j, k - 1] == 0)
                                {
                                    tick[3] = 0;
                                }
                                if ((TubeNum[j + 1, k] == 0))
                                {
                                    tick[2] = 0;
                                }
                                if ((TubeNum[j + 1, k] != 0))
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j + 1, k])] == 0)
                                    {
                                        tick[2] = 0;
                                    }
                                }
                                if (TubeNum[j - 1, k] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j - 1, k])] == 0)
                                    {
                                        tick[0] = 0;
                                    }
                                }
                                if ((TubeNum[j, k - 1] != 0))
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k - 1])] == 0)
                                    {
                                        tick[3] = 0;
                                    }
                                }
                                if (TubeNum[j + 1, k] > 0 || TubeNum[j - 1, k] > 0 || TubeNum[j, k - 1] > 0)
                                {
                                    thermalcond = FinThermalCond;
                                }
                                T[j, k] = (T[j, k - 1] * tick[3] * distxsqr + T[j - 1, k] * tick[0] * distysqr + T[j + 1, k] * tick[2] * distysqr + (2 * h_air * T_air / (thermalcond * FinThickness))) / (tick[3] * distxsqr + tick[0] * distysqr + tick[2] * distysqr + te);

                            }
                            else if (k == 0)
                            {
                                if (TubeNum[j - 1, k] == 0)
                                {
                                    tick[0] = 0;
                                }
                                if (TubeNum[j, k + 1] == 0)
                                {
                                    tick[1] = 0;
                                }
                                if (TubeNum[j + 1, k] == 0)
                                {
                                    tick[2] = 0;
                                }
                                if ((TubeNum[j + 1, k] != 0))
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j + 1, k])] == 0)
                                    {
                                        tick[2] = 0;
                                    }
                                }
                                if (TubeNum[j - 1, k] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j - 1, k])] == 0)
                                    {
                                        tick[0] = 0;
                                    }
                                }
                                if (TubeNum[j, k + 1] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k + 1])] == 0)
                                    {
                                        tick[1] = 0;
                                    }
                                }
                                if (TubeNum[j + 1, k] > 0 || TubeNum[j - 1, k] > 0 || TubeNum[j, k + 1] > 0)
                                {
                                    thermalcond = FinThermalCond;
                                }
                                T[j, k] = (T[j, k + 1] * tick[1] * distxsqr + T[j - 1, k] * tick[0] * distysqr + T[j + 1, k] * tick[2] * distysqr + (2 * h_air * T_air / (thermalcond * FinThickness))) / (tick[1] * distxsqr + tick[2] * distysqr + tick[0] * distysqr + te);
                            }
                            else
                            {
                                if (TubeNum[j - 1, k] == 0)
                                {
                                    tick[0] = 0;
                                }
                                if (TubeNum[j, k + 1] == 0)
                                {
                                    tick[1] = 0;
                                }
                                if (TubeNum[j, k - 1] == 0)
                                {
                                    tick[3] = 0;
                                }
                                if (TubeNum[j + 1, k] == 0)
                                {
                                    tick[2] = 0;
                                }
                                if (TubeNum[j + 1, k] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j + 1, k])] == 0)
                                    {
                                        tick[2] = 0;
                                    }
                                }
                                if (TubeNum[j - 1, k] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j - 1, k])] == 0)
                                    {
                                        tick[0] = 0;
                                    }
                                }
                                if ((TubeNum[j, k + 1] != 0))
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k + 1])] == 0)
                                    {
                                        tick[1] = 0;
                                    }
                                }
                                if (TubeNum[j, k - 1] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k - 1])] == 0)
                                    {
                                        tick[3] = 0;
                                    }
                                }

                                if (TubeNum[j + 1, k] > 0 || TubeNum[j - 1, k] > 0 || TubeNum[j, k - 1] > 0 || TubeNum[j, k + 1] > 0)
                                {
                                    thermalcond = FinThermalCond;
                                }
                                // Interior balance with up to four open sides, the same form as
                                // ConductionSolver's interior update.
                                T[j, k] = (T[j, k + 1] * tick[1] * distxsqr + T[j, k - 1] * tick[3] * distxsqr + T[j - 1, k] * tick[0] * distysqr + T[j + 1, k] * tick[2] * distysqr + (2 * h_air * T_air / (thermalcond * FinThickness))) / (tick[1] * distxsqr + tick[3] * distxsqr + tick[2] * distysqr + tick[0] * distysqr + te);

                            }
                        }
                    }
                }

                //Store updated fin temperatures
                for (int j = 0; j < nrows; j++)
                {
                    for (int k = 0; k < ncols; k++)
                    {
                        if (TubeNum[j, k] < 0)
                        {
                            a[j, k] = T[j, k];
                        }
                    }
                }

                for (int j = 0; j < nrows; j++)
                {
                    for (int k = 0; k < ncols; k++)
                    {
                        if (TubeNum[j, k] < 0)
                        {
                            // q advances only at fin points, so l fills from 0 to count − 1 in
                            // scan order on every sweep.
                            l[q] = Math.Abs((a[j, k] - b[j, k]) / b[j, k]);
                            q++;
                        }
                    }
                }
                // An ascending sort puts the largest relative change at l[count − 1] for the 1E-6
                // exit test.
                Array.Sort(l);
            } while (l[count - 1] > 1E-6);

        }

        /// <summary>
        /// Like GetFinFlux, sums per tube region the conduction heat crossing into boundary points
        /// from differently labelled neighbours and stores it as QFin. It applies the JAGGED_CUT
        /// masks, so sides to label 0, or to a label pair with a zero CUTS entry, carry nothing.
        /// The fin count per segment and the fin thickness come from hxData.FinData rather than
        /// fixed values.
        /// </summary>
        public void GetFlux(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int FinNum, string str1, int nSegs, double[,,] CUTS)
        {
            //Gets number of columns,rows and total resulting grids
            int Columns = hxData.TubeFinGeometryData.NColumns;
            int Rows = hxData.TubeFinGeometryData.NRows;
            int nrows = Rows * nYGrid;
            int ncols = Columns * nXGrid;

            //Grid Spacing
            double stepx = hxData.TubeFinGeometryData.TubeHorizontalSpacing / nXGrid;
            double stepy = hxData.TubeFinGeometryData.TubeVerticalSpacing / nYGrid;

            double FPI = hxData.FinData.FPI;
            double SegmentLength = hxData.TubeFinGeometryData.TubeLength / hxData.NSegments;
            // FinsPerSegment = FPI·(TubeLength / NSegments) / 0.0254. Example: FPI 14, tube length
            // 1.0 and 10 segments give 14·0.1 / 0.0254 ≈ 55.1.
            double FinsPerSegment = FPI * SegmentLength / 0.0254;
            //[W/m·k]
            double thermalcond = 237.0;
            double FinThickness = hxData.FinData.FinThickness;
            int[,] TubeN = new int[nrows, ncols];
            int[] tick = new int[4];
            double qy1, qx1, qy2, qx2;
            //Arrays with size of #tubes+1
            double[] HeatToTube = new double[tubes.Count + 1];

            for (int j = 0; j < nrows; j++)
            {
                for (int k = 0; k < ncols; k++)
                {
                    // Magnitudes merge each tube with its fin, so only faces to another region or
                    // to label 0 can add heat.
                    TubeN[j, k] = Math.Abs(TubeNum[j, k]);
                }
            }

            //Sums conduction heat across tube boundaries
            for (int j = 1; j < (nrows - 1); j++)
            {
                for (int k = 1; k < (ncols - 1); k++)
                {
                    //Set tick value
                    for (int i1 = 0; i1 < 4; i1++)
                    {
                        tick[i1] = 1;
                    }
                    // Only interior non-zero points are visited, so every ±1 read stays in range.
                    if (TubeN[j, k] != 0)
                    {
                        if (TubeNum[j - 1, k] == 0)
                        {
                            tick[0] = 0;
                        }
                        if (TubeNum[j, k + 1] == 0)
                        {
                            tick[1] = 0;
                        }
                        if (TubeNum[j, k - 1] == 0)
                        {
                            tick[3] = 0;
                        }
                        if (TubeNum[j + 1, k] == 0)
                        {
                            tick[2] = 0;
                        }
                        // Unlike ConductionSolver_JAGGED_CUT, CUTS is read here for every side,
                        // label-0 neighbours included, so CUTS[FinNum, n, 0] must be in range.
                        if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j + 1, k])] == 0.0)
                        {
                            tick[2] = 0;
                        }
                        if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j - 1, k])] == 0.0)
                        {
                            tick[0] = 0;
                        }
                        if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k + 1])] == 0.0)
                        {
                            tick[1] = 0;
                        }
                        if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k - 1])] == 0.0)
                        {
                            tick[3] = 0;
                        }
                        // The masked differences use the solver's side order: qy2 right, qx1 up,
                        // qx2 down, qy1 left.
                        qy2 = tick[1] * (T[j, k + 1] - T[j, k]);
                        qx1 = tick[0] * (T[j - 1, k] - T[j, k]);
                        qx2 = tick[2] * (T[j + 1, k] - T[j, k]);
                        qy1 = tick[3] * (T[j, k - 1] - T[j, k]);
                        if (TubeN[j, k] != TubeN[j, k + 1])
                        {
                            // A face to a left or right neighbour with another label adds
                            // k·N·t·stepy·ΔT / stepx. Example: k 237, N 55, t 1.3E-4, equal steps
                            // and ΔT 1 give about 1.69.
                            HeatToTube[TubeN[j, k]] += thermalcond * FinsPerSegment * FinThickness * stepy * qy2 / stepx;
                        }
                        if (TubeN[j, k] != TubeN[j, k - 1])
                        {
                            HeatToTube[TubeN[j, k]] += thermalcond * FinsPerSegment * FinThickness * stepy * qy1 / stepx;
                        }
                        if (TubeN[j, k] != TubeN[j + 1, k])
                        {
                            // A face to an upper or lower neighbour adds k·N·t·stepx·ΔT / stepy.
                            // Masked sides contribute 0 even when the labels differ.
                            HeatToTube[TubeN[j, k]] += thermalcond * FinsPerSegment * FinThickness * stepx * qx2 / stepy;
                        }
                        if (TubeN[j, k] != TubeN[j - 1, k])
                        {
                            HeatToTube[TubeN[j, k]] += thermalcond * FinsPerSegment * FinThickness * stepx * qx1 / stepy;
                        }
                    }
                }
            }

            // Segment choice by direction is the same as in GetFinFlux: far-end counting for
            // InScreen, FinNum for OutScreen, nothing for other directions.
            for (int i = 1; i <= tubes.Count; i++)
            {
                if (tubes[i].Direction == HXTubeDirection.InScreen)
                {
                    tubes[i].Segments[nSegs - FinNum + 1].QFin = HeatToTube[i];
                }
                else if (tubes[i].Direction == HXTubeDirection.OutScreen)
                {
                    tubes[i].Segments[FinNum].QFin = HeatToTube[i];
                }
            }
        }

        /// <summary>
        /// Sets FinEta for one tube's segment on fin FinNum: the summed excess of its fin-point
        /// temperatures over the mean air temperature, divided by the summed excess of its wall
        /// temperature over the same points. The wall term is the same for every point, so this
        /// equals the mean fin excess over the wall excess. Example: air 300, wall 320, mean fin
        /// 315 give 15 / 20 = 0.75. No fin points gives 0 / 0, which is NaN.
        /// </summary>
        public void GetFinEfficiency(HXData hxData, TubeList tubes, int Tube, int FinNum, int nXGrid, int nYGrid)
        {
            //Gets number of columns,rows and total resulting grids
            int Columns = hxData.TubeFinGeometryData.NColumns;
            int Rows = hxData.TubeFinGeometryData.NRows;
            int nrows = Rows * nYGrid;
            int ncols = Columns * nXGrid;
            double stepx = hxData.TubeFinGeometryData.TubeHorizontalSpacing / nXGrid;
            double stepy = hxData.TubeFinGeometryData.TubeVerticalSpacing / nYGrid;
            int nSegs = hxData.NSegments;
            double FinExcess = 0;
            double WallExcess = 0;
            double T_air, T_wall;

            for (int j = 0; j < nrows; j++)
            {
                for (int k = 0; k < ncols; k++)
                {
                    // Matches only this tube's fin points (label −Tube); its interior points are
                    // skipped.
                    if (TubeNum[j, k] == -1 * Tube)
                    {
                        if (tubes[Tube].Direction == HXTubeDirection.InScreen)
                        {
                            // For InScreen tubes the air and wall values come from segment nSegs −
                            // FinNum + 1, the same segment that receives FinEta below.
                            T_air = 0.5 * (tubes[Tube].Segments[nSegs - FinNum + 1].TAirIn + tubes[Tube].Segments[nSegs - FinNum + 1].TAirOut);
                            T_wall = tubes[Tube].Segments[nSegs - FinNum + 1].TWall;
                        }
                        else
                        {
                            T_air = 0.5 * (tubes[Tube].Segments[FinNum].TAirIn + tubes[Tube].Segments[FinNum].TAirOut);
                            T_wall = tubes[Tube].Segments[FinNum].TWall;
                        }
                        FinExcess = (T[j, k] - T_air) + FinExcess;
                        WallExcess = (T_wall - T_air) + WallExcess;
                    }
                }
            }

            if (tubes[Tube].Direction == HXTubeDirection.InScreen)
            {
                tubes[Tube].Segments[nSegs - FinNum + 1].FinEta = FinExcess / WallExcess;
            }
            else
            {
                tubes[Tube].Segments[FinNum].FinEta = FinExcess / WallExcess;
            }
        }

        /// <summary>
        /// Runs the same masked relaxation as ConductionSolver_JAGGED_CUT, but recomputes te after
        /// the conductivity choice at each point. After convergence it appends the fin temperature
        /// field to the text file named by str1. ContactResistance is 0, so FinThermalCond stays
        /// 237 and the switch beside tubes keeps the value; a non-zero value would put stepx /
        /// ContactResistance there instead.
        /// </summary>
        public void ConductionSolver_JAGGED_CUT_CONTACT(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int FinNum, string str1, int nSegs, double[,,] CUTS)
        {
            //Gets number of columns,rows and total resulting grids
            int Columns = hxData.TubeFinGeometryData.NColumns;
            int Rows = hxData.TubeFinGeometryData.NRows;
            int nrows = Rows * nYGrid;
            int ncols = Columns * nXGrid;

            //Grid Spacing
            double stepx = hxData.TubeFinGeometryData.TubeHorizontalSpacing / nXGrid;
            double stepy = hxData.TubeFinGeometryData.TubeVerticalSpacing / nYGrid;
            double distx = stepx * stepx;
            double disty = stepy * stepy;
            double distxsqr = 1 / distx;
            double distysqr = 1 / disty;

            double[,] a = new double[nrows, ncols];
            double[,] b = new double[nrows, ncols];

            double ContactResistance = 0;
            double FinThermalCond = 0;
            int z = 0;
            double h_air, T_air;
            double te;
            //[W/m·k]
            double thermalcond = 237.0;
            double FinThickness = 1.3E-4;
            int tubeno;

            int[] tick = new int[4];
            // The fin-point count sizes l; each sweep writes exactly that many relative changes.
            int count = 0;
            for (int j = 0; j < nrows; j++)
            {
                for (int k = 0; k < ncols; k++)
                {
                    if (TubeNum[j, k] < 0)
                    {
                        count++;
                    }
                }
            }
            double[] l = new double[count];

            //Initialize current (a) and previous (b) temperatures
            for (int j = 0; j < nrows; j++)
            {
                for (int k = 0; k < ncols; k++)
                {
                    b[j, k] = T[j, k];
                    a[j, k] = T[j, k];
                }
            }

            //Iterate for Temperature convergence 
            do
            {
                //Store previous fin temperatures
                int q = 0;
                for (int j = 0; j < nrows; j++)
                {
                    for (int k = 0; k < ncols; k++)
                    {
                        if (TubeNum[j, k] < 0)
                        {
                            b[j, k] = T[j, k];
                        }
                    }
                }
                z++;
                //Iterate for the entire grid to calculate temperature
                for (int j = 0; j < nrows; j++)
                {
                    for (int k = 0; k < ncols; k++)
                    {
                        //Set tick value
                        for (int i1 = 0; i1 < 4; i1++)
                        {
                            tick[i1] = 1;
                        }

                        thermalcond = 237.0;
                        // The contact branch is evaluated at every grid point before the fin test.
                        // With ContactResistance 0 the division branch is never taken.
                        if (ContactResistance == 0)
                        {
                            FinThermalCond = thermalcond;
                        }
                        else
                        {
                            FinThermalCond = stepx / ContactResistance;
                        }

                        //FIN GRID POINTS
                        if (TubeNum[j, k] < 0)
                        {
                            // The magnitude of the negative label is the owning tube, whose
                            // segment supplies h and the mean air temperature.
                            tubeno = TubeNum[j, k] * (-1);
                            if (tubes[tubeno].Direction == HXTubeDirection.InScreen)
                            {
                                h_air = tubes[tubeno].Segments[nSegs - FinNum + 1].AHTC;
                                T_air = 0.5 * (tubes[tubeno].Segments[nSegs - FinNum + 1].TAirIn + tubes[tubeno].Segments[nSegs - FinNum + 1].TAirOut);
                            }
                            else
                            {
                                h_air = tubes[tubeno].Segments[FinNum].AHTC;
                                T_air = 0.5 * (tubes[tubeno].Segments[FinNum].TAirIn + tubes[tubeno].Segments[FinNum].TAirOut);
                            }

                            if (j == 0 && k == 0)
                            {
                                if ((TubeNum[j + 1, k] != 0))
                                {
                                    if (TubeNum[j + 1, k] == 0)
                                    {
                                        tick[2] = 0;
                                    }
                                }
                                if ((TubeNum[j, k + 1] != 0))
                                {
                                    if ((TubeNum[j, k + 1] == 0))
                                    {
                                        tick[1] = 0;
                                    }
                                }
                                if (TubeNum[j + 1, k] > 0 || TubeNum[j, k + 1] > 0)
                                {
                                    thermalcond = FinThermalCond;
                                }
                                // te uses the conductivity chosen just above, so the convection
                                // weight and the air term in the numerator always share one
                                // conductivity.
                                te = (2 * h_air) / (thermalcond * FinThickness);
                                T[j, k] = (T[j, k + 1] * tick[1] * distxsqr + T[j + 1, k] * tick[2] * distysqr + (2 * h_air * T_air / (thermalcond * FinThickness))) / (tick[1] * distxsqr + tick[2] * distysqr + te);
                            }
                            else if (j == (nrows - 1) && k == 0)
                            {
                                if ((TubeNum[j - 1, k] != 0))
                                {
                                    if ((TubeNum[j - 1, k] == 0))
                                    {
                                        tick[0] = 0;
                                    }
                                }
                                if ((TubeNum[j, k + 1] != 0))
                                {
                                    if ((TubeNum[j, k + 1] == 0))
                                    {
                                        tick[1] = 0;
                                    }
                                }
                                if (TubeNum[j - 1, k] > 0 || TubeNum[j, k + 1] > 0)
                                {
                                    thermalcond = FinThermalCond;
                                }
                                te = (2 * h_air) / (thermalcond * FinThickness);
                                T[j, k] = (T[j, k + 1] * tick[1] / distx + T[j - 1, k] * tick[0] / disty + (2 * h_air * T_air / (thermalcond * FinThickness))) / (tick[1] * distxsqr + tick[0] * distysqr + te);
                            }
                            else if (j == (nrows - 1) && k == (ncols - 1))
                            {
                                if ((TubeNum[j - 1, k] != 0))
                                {
                                    if ((TubeNum[j - 1, k] == 0))
                                    {
                                        tick[0] = 0;
                                    }
                                }
                                if ((TubeNum[j, k - 1] != 0))
                                {
                                    if ((TubeNum[j, k - 1] == 0))
                                    {
                                        tick[3] = 0;
                                    }
                                }
                                if (TubeNum[j - 1, k] > 0 || TubeNum[j, k - 1] > 0)
                                {
                                    thermalcond = FinThermalCond;
                                }
                                te = (2 * h_air) / (thermalcond * FinThickness);
                                T[j, k] = (T[j, k - 1] * tick[3] / distx + T[j - 1, k] * tick[0] / disty + (2 * h_air * T_air / (thermalcond * FinThickness))) / (distxsqr * tick[3] + distysqr * tick[0] + te);
                            }
                            else if (j == 0 && k == (ncols - 1))
                            {
                                if ((TubeNum[j + 1, k] != 0))
                                {
                                    if ((TubeNum[j + 1, k] == 0))
                                    {
                                        tick[2] = 0;
                                    }
                                }
                                if ((TubeNum[j, k - 1] != 0))
                                {
                                    if ((TubeNum[j, k - 1] == 0))
                                    {
                                        tick[3] = 0;
                                    }
                                }
                                if (TubeNum[j + 1, k] > 0 || TubeNum[j, k - 1] > 0)
                                {
                                    thermalcond = FinThermalCond;
                                }
                                te = (2 * h_air) / (thermalcond * FinThickness);
                                T[j, k] = (T[j, k - 1] * tick[3] / distx + T[j + 1, k] * tick[2] / disty + (2 * h_air * T_air / (thermalcond * FinThickness))) / (distxsqr * tick[3] + distysqr * tick[2] + te);
                            }
                            else if (j == 0)
                            {
                                if (TubeNum[j + 1, k] == 0)
                                {
                                    tick[2] = 0;
                                }
                                if (TubeNum[j, k - 1] == 0)
                                {
                                    tick[3] = 0;
                                }
                                if (TubeNum[j, k + 1] == 0)
                                {
                                    tick[1] = 0;
                                }
                                // Each CUTS lookup is guarded by a non-zero neighbour label, so
                                // label-0 columns of CUTS are never read.
                                if (TubeNum[j, k + 1] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k + 1])] == 0.0)
                                    {
                                        tick[1] = 0;
                                    }
                                }
                                if (TubeNum[j, k - 1] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k - 1])] == 0.0)
                                    {
                                        tick[3] = 0;
                                    }
                                }
                                if (TubeNum[j + 1, k] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j + 1, k])] == 0.0)
                                    {
                                        tick[2] = 0;
                                    }
                                }
                                // Any neighbour inside a tube switches this point to
                                // FinThermalCond before te is formed.
                                if (TubeNum[j + 1, k] > 0 || TubeNum[j, k + 1] > 0 || TubeNum[j, k - 1] > 0)
                                {
                                    thermalcond = FinThermalCond;
                                }
                                te = (2 * h_air) / (thermalcond * FinThickness);
                                T[j, k] = (T[j, k - 1] * tick[3] * distxsqr + T[j, k + 1] * tick[1] * distxsqr + T[j + 1, k] * tick[2] * distysqr + (2 * h_air * T_air / (thermalcond * FinThickness))) / (tick[3] * distxsqr + tick[1] * distxsqr + tick[2] * distysqr + te);
                            }
                            else if (j == (nrows - 1))
                            {
                                if (TubeNum[j - 1, k] == 0)
                                {
                                    tick[0] = 0;
                                }
                                if (TubeNum[j, k - 1] == 0)
                                {
                                    tick[3] = 0;
                                }
                                if (TubeNum[j, k + 1] == 0)
                                {
                                    tick[1] = 0;
                                }
                                if (TubeNum[j, k + 1] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k + 1])] == 0.0)
                                    {
                                        tick[1] = 0;
                                    }
                                }
                                if (TubeNum[j, k - 1] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k - 1])] == 0.0)
                                    {
                                        tick[3] = 0;
                                    }
                                }
                                if (TubeNum[j - 1, k] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j - 1, k])] == 0.0)
                                    {
                                        tick[0] = 0;
                                    }
                                }
                                if (TubeNum[j - 1, k] > 0 || TubeNum[j, k + 1] > 0 || TubeNum[j, k - 1] > 0)
                                {
                                    thermalcond = FinThermalCond;
                                }
                                te = (2 * h_air) / (thermalcond * FinThickness);
                                T[j, k] = (T[j, k - 1] * tick[3] * distxsqr + T[j, k + 1] * tick[1] * distxsqr + T[j - 1, k] * tick[0] * distysqr + (2 * h_air * T_air / (thermalcond * FinThickness))) / (tick[3] * distxsqr + tick[1] * distxsqr + tick[0] * distysqr + te);
                            }
                            else if (k == (ncols - 1))
                            {
                                if (TubeNum[j - 1, k] == 0)
                                {
                                    tick[0] = 0;
                                }
                                if (TubeNum[j, k - 1] == 0)
                                {
                                    tick[3] = 0;
                                }
                                if (TubeNum[j + 1, k] == 0)
                                {
                                    tick[2] = 0;
                                }
                                if (TubeNum[j + 1, k] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j + 1, k])] == 0.0)
                                    {
                                        tick[2] = 0;
                                    }
                                }
                                if (TubeNum[j - 1, k] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j - 1, k])] == 0.0)
                                    {
                                        tick[0] = 0;
                                    }
                                }
                                if (TubeNum[j, k - 1] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k - 1])] == 0.0)
                                    {
                                        tick[3] = 0;
                                    }
                                }
                                if (TubeNum[j + 1, k] > 0 || TubeNum[j - 1, k] > 0 || TubeNum[j, k - 1] > 0)
                                {
                                    thermalcond = FinThermalCond;
                                }
                                te = (2 * h_air) / (thermalcond * FinThickness);
                                T[j, k] = (T[j, k - 1] * tick[3] * distxsqr + T[j - 1, k] * tick[0] * distysqr + T[j + 1, k] * tick[2] * distysqr + (2 * h_air * T_air / (thermalcond * FinThickness))) / (tick[3] * distxsqr + tick[0] * distysqr + tick[2] * distysqr + te);
                            }
                            else if (k == 0)
                            {
                                if (TubeNum[j - 1, k] == 0)
                                {
                                    tick[0] = 0;
                                }
                                if (TubeNum[j, k + 1] == 0)
                                {
                                    tick[1] = 0;
                                }
                                if (TubeNum[j + 1, k] == 0)
                                {
                                    tick[2] = 0;
                                }
                                if (TubeNum[j + 1, k] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j + 1, k])] == 0.0)
                                    {
                                        tick[2] = 0;
                                    }
                                }
                                if (TubeNum[j - 1, k] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j - 1, k])] == 0.0)
                                    {
                                        tick[0] = 0;
                                    }
                                }
                                if (TubeNum[j, k + 1] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k + 1])] == 0.0)
                                    {
                                        tick[1] = 0;
                                    }
                                }
                                if (TubeNum[j + 1, k] > 0 || TubeNum[j - 1, k] > 0 || TubeNum[j, k + 1] > 0)
                                {
                                    thermalcond = FinThermalCond;
                                }
                                te = (2 * h_air) / (thermalcond * FinThickness);
                                T[j, k] = (T[j, k + 1] * tick[1] * distxsqr + T[j - 1, k] * tick[0] * distysqr + T[j + 1, k] * tick[2] * distysqr + (2 * h_air * T_air / (thermalcond * FinThickness))) / (tick[1] * distxsqr + tick[2] * distysqr + tick[0] * distysqr + te);
                            }
                            else
                            {
                                if (TubeNum[j - 1, k] == 0)
                                {
                                    tick[0] = 0;
                                }
                                if (TubeNum[j, k + 1] == 0)
                                {
                                    tick[1] = 0;
                                }
                                if (TubeNum[j, k - 1] == 0)
                                {
                                    tick[3] = 0;
                                }
                                if (TubeNum[j + 1, k] == 0)
                                {
                                    tick[2] = 0;
                                }
                                if (TubeNum[j + 1, k] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j + 1, k])] == 0.0)
                                    {
                                        tick[2] = 0;
                                    }
                                }
                                if (TubeNum[j - 1, k] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j - 1, k])] == 0.0)
                                    {
                                        tick[0] = 0;
                                    }
                                }
                                if (TubeNum[j, k + 1] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k + 1])] == 0.0)
                                    {
                                        tick[1] = 0;
                                    }
                                }
                                if (TubeNum[j, k - 1] != 0)
                                {
                                    if (CUTS[FinNum, Math.Abs(TubeNum[j, k]), Math.Abs(TubeNum[j, k - 1])] == 0.0)
                                    {
                                        tick[3] = 0;
                                    }
                                }
                                if (TubeNum[j + 1, k] > 0 || TubeNum[j - 1, k] > 0 || TubeNum[j, k - 1] > 0 || TubeNum[j, k + 1] > 0)
                                {
                                    thermalcond = FinThermalCond;
                                }
                                te = (2 * h_air) / (thermalcond * FinThickness);
                                // Interior balance with up to four open sides and the switched
                                // conductivity in both te and the air term.
                                T[j, k] = (T[j, k + 1] * tick[1] * distxsqr + T[j, k - 1] * tick[3] * distxsqr + T[j - 1, k] * tick[0] * distysqr + T[j + 1, k] * tick[2] * distysqr + (2 * h_air * T_air / (thermalcond * FinThickness))) / (tick[1] * distxsqr + tick[3] * distxsqr + tick[2] * distysqr + tick[0] * distysqr + te);
                            }
                        }
                    }
                }

                //Store updated fin temperatures
                for (int j = 0; j < nrows; j++)
                {
                    for (int k = 0; k < ncols; k++)
                    {
                        if (TubeNum[j, k] < 0)
                        {
                            a[j, k] = T[j, k];
                        }
                    }
                }

                for (int j = 0; j < nrows; j++)
                {
                    for (int k = 0; k < ncols; k++)
                    {
                        if (TubeNum[j, k] < 0)
                        {
                            // Fin changes are packed densely, as in ConductionSolver_JAGGED_CUT;
                            // the 1E-6 test reads the largest one after sorting.
                            l[q] = Math.Abs((a[j, k] - b[j, k]) / b[j, k]);
                            q++;
                        }
                    }
                }
                Array.Sort(l);
            } while (l[count - 1] > 1E-6);

            //Append the fin temperature field as a plot zone
            using (TextWriter tw = File.AppendText(str1))
            {
                // The header names the zone by FinNum and gives I = nrows as the fastest-varying
                // count, matching the inner loop over j below. AppendText creates the file if it
                // is missing, and each call adds one zone.
                tw.WriteLine("ZONE T= \"" + FinNum + "\", I= " + nrows + ", J= " + ncols + ", K= 1,  F= POINT");
                for (int k = 0; k < ncols; k++)
                {
                    for (int j = 0; j < nrows; j++)
                    {
                        // One tab-separated line per point: x, y, FinNum, temperature. The numbers
                        // use the current culture's format.
                        tw.WriteLine(xGrid[k] + "\t" + yGrid[j] + "\t" + FinNum + "\t" + T[j, k]);
                    }
                }
                tw.Close();
            }
        }

        /// <summary>
        /// Allocates fresh T, Qfa and State for fin FinNum and seeds them. Tube points take their
        /// segment's wall temperature and State −1. Fin points take 300, a running State index and
        /// an even share of the segment's QAirFin. Label-0 points keep 0 in all three. It needs
        /// FinExPoints from GetFinSpecs and TubeNum from CreateGrid, and every solver reads the
        /// arrays it sets.
        /// </summary>
        public void AssignTWall(HXData hxData, TubeList tubes, int FinNum, int nXGrid, int nYGrid, int nSegs)
        {
            //Gets number of columns,rows and total resulting grids
            int Columns = hxData.TubeFinGeometryData.NColumns;
            int Rows = hxData.TubeFinGeometryData.NRows;
            int nrows = Rows * nYGrid;
            int ncols = Columns * nXGrid;

            //Temperatures are set at previous iteration results, Initial guesses
            this.T = new double[nrows, ncols];
            this.Qfa = new double[nrows, ncols];
            this.State = new int[nrows, ncols];

            int tubeno;
            // q numbers fin points 0, 1, 2 … in row-major order. Label-0 points keep the default
            // State 0, so the matrix solvers treat them as unknowns as well.
            int q = 0;

            for (int j = 0; j < nrows; j++)
            {
                for (int k = 0; k < ncols; k++)
                {
                    tubeno = TubeNum[j, k];
                    //TUBE
                    if (tubeno > 0)
                    {
                        this.State[j, k] = -1;
                        // Tube points of a tube whose direction is neither InScreen nor OutScreen
                        // keep T 0.
                        if (tubes[tubeno].Direction == HXTubeDirection.InScreen)
                        {
                            T[j, k] = tubes[tubeno].Segments[nSegs - FinNum + 1].TWall;
                        }
                        else if (tubes[tubeno].Direction == HXTubeDirection.OutScreen)
                        {
                            T[j, k] = tubes[tubeno].Segments[FinNum].TWall;
                        }
                    }
                    //FIN
                    else if (tubeno < 0)
                    {
                        if (tubes[-1 * tubeno].Direction == HXTubeDirection.InScreen)
                        {
                            // Example: a QAirFin of 2.0 over 200 fin points gives 0.01 per point.
                            Qfa[j, k] = tubes[-1 * tubeno].Segments[nSegs - FinNum + 1].QAirFin / FinExPoints[-1 * tubeno];
                        }
                        else if (tubes[-1 * tubeno].Direction == HXTubeDirection.OutScreen)
                        {
                            Qfa[j, k] = tubes[-1 * tubeno].Segments[FinNum].QAirFin / FinExPoints[-1 * tubeno];
                        }
                        State[j, k] = q;
                        // Every fin point starts at 300. The relaxation solvers begin from this
                        // value, and it is the old temperature in the first relative-change test.
                        T[j, k] = 300;
                        q++;
                    }
                }
            }
        }

        /// <summary>
        /// Builds the point grid and its labels. It sets cell-centre coordinates over a fixed 0.07
        /// by 0.13 span and copies tube centres from TubeLocations. When Jagged is 1 it also sets
        /// the TubeNum labels and the JaggedNum gap labels, and writes fin-point coordinates to
        /// GC.GRD in the working directory. FirstBank and LastBank come from the first and last
        /// labelled point of each row. It must run before every other method, which size their
        /// loops NRows·nYGrid by NColumns·nXGrid, matching this grid when resParameter is 1.
        /// </summary>
        public void CreateGrid(HXData hxData, int resParameter, int nXGrid, int nYGrid, int GridType, int Jagged)
        {
            // StreamWriter creates or overwrites GC.GRD; it stays open until the bank scans at the
            // end finish.
            StreamWriter f = new StreamWriter("GC.GRD");

            //Variable Initialization
            int Columns = hxData.TubeFinGeometryData.NColumns;
            int Rows = hxData.TubeFinGeometryData.NRows;
            // resParameter multiplies both counts, so it also sets the length of xGrid, yGrid and
            // the label arrays.
            int nrows = Rows * nYGrid * resParameter;
            int ncols = Columns * nXGrid * resParameter;

            double a1 = (double)hxData.TubeFinGeometryData.TubeHorizontalSpacing;
            double a2 = (double)hxData.TubeFinGeometryData.TubeVerticalSpacing;
            double a3 = (double)hxData.TubeFinGeometryData.TubeOD;
            // TubeOD1 shifts the 1-based TubeODs to 0-based, like xTube. The tube loops run to
            // Rows·Columns, so TotalTubes must be at least that.
            double[] TubeOD1 = new double[hxData.TotalTubes];
            for (int i = 0; i < hxData.TotalTubes; i++)
            {
                TubeOD1[i] = hxData.TubeFinGeometryData.TubeODs[i + 1];
            }
            xTube = new double[Rows * Columns];
            yTube = new double[Rows * Columns];
            xGrid = new double[ncols];
            yGrid = new double[nrows];
            TubeNum = new int[nrows, ncols];
            JaggedNum = new int[nrows, ncols];
            FirstBank = new List<int>();
            // LastBank survives between calls while FirstBank is recreated, so LastBank keeps
            // tubes from earlier grids.
            if (LastBank == null)
            {
                LastBank = new List<int>();
            }

            double xlength = 1E-3 * (70.0);
            double ylength = 1E-3 * (130.0);

            // The steps come from the fixed span, not from the tube spacing the solvers use.
            // Example: 140 columns give stepx 0.0005, and xGrid runs 0.00025, 0.00075, … 0.06975.
            double stepx = xlength / ((double)ncols);
            double stepy = ylength / ((double)nrows);


            double x, y;
            for (int j = 0; j < nrows; j++)
            {
                for (int k = 0; k < ncols; k++)
                {
                    //Grid point coordinates at the cell centres
                    x = 0.5 * stepx + ((double)k) * stepx;
                    y = 0.5 * stepy + ((double)j) * stepy;

                    // Each write for a given k or j stores the same value, so repeating it across
                    // the nested loop changes nothing.
                    xGrid[k] = x;
                    yGrid[j] = y;

                    TubeNum[j, k] = 0;
                }
            }

            int tubeind = 0;

            // Both GridType branches copy TubeLocations[1 … Rows·Columns] to indices 0 … in the
            // same order; only the loop nesting differs. Any other GridType leaves xTube and yTube
            // at 0.
            if (GridType == 1)
            {
                //Grid Type=1
                for (int InitializeRows = 0; InitializeRows < Columns; InitializeRows++)
                {
                    for (int InitializeCols = 0; InitializeCols < Rows; InitializeCols++)
                    {
                        xTube[tubeind] = hxData.TubeFinGeometryData.TubeLocations[tubeind + 1].X;
                        yTube[tubeind] = hxData.TubeFinGeometryData.TubeLocations[tubeind + 1].Y;
                        hxData.TubeFinGeometryData.TubeLocations[tubeind + 1].X = xTube[tubeind];
                        hxData.TubeFinGeometryData.TubeLocations[tubeind + 1].Y = yTube[tubeind];
                        tubeind++;
                    }
                }

            }
            if (GridType == 0)
            {
                for (int InitializeRows = 0; InitializeRows < Rows; InitializeRows++)
                {
                    for (int InitializeCols = 0; InitializeCols < Columns; InitializeCols++)
                    {

                        xTube[tubeind] = hxData.TubeFinGeometryData.TubeLocations[tubeind + 1].X;
                        yTube[tubeind] = hxData.TubeFinGeometryData.TubeLocations[tubeind + 1].Y;
                        hxData.TubeFinGeometryData.TubeLocations[tubeind + 1].X = xTube[tubeind];
                        hxData.TubeFinGeometryData.TubeLocations[tubeind + 1].Y = yTube[tubeind];
                        tubeind++;
                    }
                }
            }





            //Locate tubes on the grid points for jagged-tubes
            if (Jagged == 1)
            {
                double wd1, wd2, wd;
                double dist1, dist2, dist3;
                int neig;

                for (int j = 0; j < nrows; j++)
                {
                    for (int k = 0; k < ncols; k++)
                    {
                        // A point strictly inside a tube circle (distance below OD/2) gets that
                        // tube's number. Where circles overlap, the highest-numbered tube wins,
                        // because later tubes overwrite.
                        for (int StoreX = 0; StoreX < (Rows * Columns); StoreX++)
                        {
                            wd1 = xGrid[k] - xTube[StoreX];
                            wd2 = yGrid[j] - yTube[StoreX];
                            wd = Math.Sqrt(wd1 * wd1 + wd2 * wd2);
                            if ((wd - (TubeOD1[StoreX] / 2.0)) < 0.0)
                            {
                                TubeNum[j, k] = StoreX + 1;
                            }
                        }

                        //Defining boundary condition nodes for pertinent fins
                        neig = 0;
                        // Only points still unlabelled are tested against each fin rectangle, with
                        // half widths FinDimensions.X/2 and FinDimensions.Y/2 about the tube
                        // centre. Once a point is labelled the TubeNum test fails, so the first
                        // matching tube keeps it. The strict < leaves points exactly on an edge
                        // unlabelled.
                        for (int StoreX = 0; StoreX < (Rows * Columns); StoreX++)
                        {
                            dist3 = 0.5 * hxData.TubeFinGeometryData.FinDimensions[StoreX + 1].X;
                            dist1 = 0.5 * hxData.TubeFinGeometryData.FinDimensions[StoreX + 1].Y;
                            if (TubeNum[j, k] == 0)
                            {
                                wd1 = Math.Abs(xGrid[k] - xTube[StoreX]);
                                wd2 = Math.Abs(yGrid[j] - yTube[StoreX]);
                                if ((wd1 < dist3) && (wd2 < dist1))
                                {
                                    neig = (StoreX + 1) * (-1);
                                    TubeNum[j, k] = neig;
                                }
                            }
                        }

                        // Fin points' coordinates go to GC.GRD, one tab-separated x, y line each,
                        // in row-major order.
                        if (TubeNum[j, k] < 0)
                        {
                            f.WriteLine(xGrid[k].ToString() + '\t' + yGrid[j].ToString());
                        }
                    }
                }
                // In the second pass, each label-0 point takes the signed label of the nearest
                // labelled point in its row, by x distance. dist2 starts at the span's diagonal,
                // so any such point qualifies. On a tie the leftmost wins, and a row with no
                // labels leaves 0.
                for (int j = 0; j < nrows; j++)
                {
                    for (int k = 0; k < ncols; k++)
                    {
                        if (TubeNum[j, k] == 0)
                        {
                            dist2 = Math.Sqrt(ylength * ylength + xlength * xlength);
                            neig = 0;
                            for (int StoreX = 0; StoreX < ncols; StoreX++)
                            {
                                if (JaggedNum[j, k] == 0)
                                {
                                    if (TubeNum[j, StoreX] != 0)
                                    {
                                        wd1 = xGrid[k] - xGrid[StoreX];
                                        wd = Math.Abs(wd1);
                                        if (wd < dist2)
                                        {
                                            dist2 = wd;
                                            neig = TubeNum[j, StoreX];
                                        }
                                    }
                                }
                            }
                            if (JaggedNum[j, k] == 0)
                            {
                                JaggedNum[j, k] = neig;
                            }


                        }
                    }
                }


            } //end if(Jagged==1)

            // Walks each row from column 0 to its first labelled point. An all-zero row stops at
            // the last column and adds nothing. The magnitude records tube and fin points alike by
            // tube number.
            for (int i = 0; i < nrows; i++)
            {
                int j = 0;
                while (true)
                {
                    if ((TubeNum[i, j] == 0) && (j >= ncols - 1))
                    {
                        break;
                    }
                    if ((TubeNum[i, j] == 0) && (j < ncols - 1))
                    {
                        j++;
                        continue;
                    }

                    if ((TubeNum[i, j] != 0))
                    {
                        break;
                    }
                }
                if ((TubeNum[i, j] != 0) && (FirstBank.Contains(Math.Abs(TubeNum[i, j])) == false))
                {
                    FirstBank.Add(Math.Abs(TubeNum[i, j]));
                }
            }
            // Sorting makes FirstBank ascend, which lets GetAirSideNeighbors_Fractions pair
            // FirstBankFracs with it entry by entry.
            FirstBank.Sort();
            // The same walk runs from the last column leftwards and gives the tube seen first from
            // that side. LastBank is not sorted and keeps first-seen row order.
            for (int i = 0; i < nrows; i++)
            {
                int j = ncols - 1;
                while (true)
                {
                    if ((TubeNum[i, j] == 0) && (j <= 0))
                    {
                        break;
                    }
                    if ((TubeNum[i, j] == 0) && (j > 0))
                    {
                        j--;
                        continue;
                    }

                    if ((TubeNum[i, j] != 0))
                    {
                        break;
                    }
                }
                if ((TubeNum[i, j] != 0) && (LastBank.Contains(Math.Abs(TubeNum[i, j])) == false))
                {
                    LastBank.Add(Math.Abs(TubeNum[i, j]));
                }
            }
            f.Close();
        }

        /// <summary>
        /// Solves steady conduction without air convection directly. It writes one five-point
        /// equation per point with State ≥ 0, moves known tube temperatures from T to the
        /// right-hand side, solves the reduced system by LU and writes the result back into T. The
        /// full matrix holds (nrows·ncols)² doubles, so an 80 by 140 grid needs about 1.0 GB before
        /// reduction. State and T must come from AssignTWall.
        /// </summary>
        public void ConductionSolver_Matrix(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int FinNum, string str1)
        {
            //Gets number of columns,rows and total resulting grids
            int Columns = hxData.TubeFinGeometryData.NColumns;
            int Rows = hxData.TubeFinGeometryData.NRows;
            int nrows = Rows * nYGrid;
            int ncols = Columns * nXGrid;

            //Grid Spacing
            double stepx = hxData.TubeFinGeometryData.TubeHorizontalSpacing / nXGrid;
            double stepy = hxData.TubeFinGeometryData.TubeVerticalSpacing / nYGrid;
            double distx = stepx * stepx;
            double disty = stepy * stepy;
            //1/delx^2 and 1/dely^2
            double distxsqr = 1 / distx;
            double distysqr = 1 / disty;

            long row, column;
            int ncols1 = ncols - 1;
            int nrows1 = nrows - 1;
            // TUnknown, CoefficientMatrix and Source are replaced on each call, sized to the full
            // grid.
            TUnknown = new double[ncols * nrows];
            CoefficientMatrix = new double[ncols * nrows, ncols * nrows];
            Source = new double[ncols * nrows];

            //Assigns values to array, with j (rows) and k (columns)
            for (int j = 0; j < nrows; j++)
            {
                for (int k = 0; k < ncols; k++)
                {
                    // Tube points (State −1) get no equation; fin points and label-0 points do.
                    if (State[j, k] >= 0)
                    {
                        // row is the row-major index j·ncols + k. The upper and lower neighbours
                        // sit ncols columns away, and the left and right neighbours one away.
                        row = j * ncols + k;
                        column = row;
                        Source[row] = 0;
                        //Corner elements
                        if (j == 0 && k == 0)
                        {
                            // A corner has two neighbours, so its diagonal is −(1/Δx² + 1/Δy²). A
                            // neighbour with State < 0 is a known tube temperature: its term moves
                            // to Source with a minus sign instead of entering the matrix.
                            CoefficientMatrix[row, column] = (-1) * (distxsqr) - (1) * distysqr;
                            if (State[j + 1, k] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j + 1, k] * distysqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column + ncols] = distysqr;
                            }
                            if (State[j, k + 1] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j, k + 1] * distxsqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column + 1] = distxsqr;
                            }
                        }
                        else if (j == 0 && k == ncols1)
                        {
                            CoefficientMatrix[row, column] = (-1) * (distxsqr) - (1) * distysqr;
                            if (State[j + 1, k] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j + 1, k] * distysqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column + ncols] = distysqr;
                            }
                            if (State[j, k - 1] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j, k - 1] * distxsqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column - 1] = distxsqr;
                            }
                        }
                        else if (j == nrows1 && k == ncols1)
                        {
                            CoefficientMatrix[row, column] = (-1) * (distxsqr) - (1) * distysqr;
                            if (State[j - 1, k] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j - 1, k] * distysqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column - ncols] = distysqr;
                            }
                            if (State[j, k - 1] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j, k - 1] * distxsqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column - 1] = distxsqr;
                            }
                        }
                        else if (j == nrows1 && k == 0)
                        {
                            CoefficientMatrix[row, column] = (-1) * (distxsqr) - (1) * distysqr;
                            if (State[j - 1, k] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j - 1, k] * distysqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column - ncols] = distysqr;
                            }
                            if (State[j, k + 1] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j, k + 1] * distxsqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column + 1] = distxsqr;
                            }
                        }
                        //Gemometry wall element (Except Corner)
                        else if (j == 0 && k != 0 && k != ncols1)
                        {
                            // Edge points have three neighbours and interior points four. The
                            // diagonal is always minus the sum of the weights of the neighbours
                            // that exist, which insulates the outer edge.
                            CoefficientMatrix[row, column] = (-1) * (distxsqr) - (1) * distysqr - (1) * distxsqr;
                            if (State[j + 1, k] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j + 1, k] * distysqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column + ncols] = distysqr;
                            }
                            if (State[j, k - 1] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j, k - 1] * distxsqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column - 1] = distxsqr;
                            }
                            if (State[j, k + 1] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j, k + 1] * distxsqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column + 1] = distxsqr;
                            }
                        }
                        else if (j == nrows1 && k != 0 && k != ncols1)
                        {
                            CoefficientMatrix[row, column] = (-1) * (distxsqr) - (1) * distysqr - (1) * distxsqr;
                            if (State[j - 1, k] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j - 1, k] * distysqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column - ncols] = distysqr;
                            }
                            if (State[j, k - 1] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j, k - 1] * distxsqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column - 1] = distxsqr;
                            }
                            if (State[j, k + 1] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j, k + 1] * distxsqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column + 1] = distxsqr;
                            }
                        }
                        else if ((k == 0) && (j != 0) && (j != nrows1))
                        {
                            // Column 0 off the corners: neighbours up, right and down, hence two
                            // distysqr weights on the diagonal.
                            CoefficientMatrix[row, column] = (-1) * (distxsqr) - (1) * distysqr - (1) * distysqr;
                            if (State[j - 1, k] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j - 1, k] * distysqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column - ncols] = distysqr;
                            }
                            if (State[j, k + 1] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j, k + 1] * distxsqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column + 1] = distxsqr;
                            }
                            if (State[j + 1, k] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j + 1, k] * distysqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column + ncols] = distysqr;
                            }
                        }
                        else if ((k == ncols1) && (j != 0) && (j != nrows1))
                        {
                            CoefficientMatrix[row, column] = (-1) * (distxsqr) - (1) * distysqr - (1) * distysqr;
                            if (State[j - 1, k] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j - 1, k] * distysqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column - ncols] = distysqr;
                            }
                            if (State[j, k - 1] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j, k - 1] * distxsqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column - 1] = distxsqr;
                            }
                            if (State[j + 1, k] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j + 1, k] * distysqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column + ncols] = distysqr;
                            }
                        }
                        // element in the middle
                        else
                        {
                            // Interior point: all four neighbours, each either in the matrix or
                            // moved to Source when it is a tube point.
                            CoefficientMatrix[row, column] = (-1) * (distxsqr) - (1) * distxsqr - (1) * distysqr - (1) * distysqr;
                            if (State[j - 1, k] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j - 1, k] * distysqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column - ncols] = distysqr;
                            }
                            if (State[j, k - 1] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j, k - 1] * distxsqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column - 1] = distxsqr;
                            }
                            if (State[j + 1, k] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j + 1, k] * distysqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column + ncols] = distysqr;
                            }
                            if (State[j, k + 1] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j, k + 1] * distxsqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column + 1] = distxsqr;
                            }
                        }
                    }
                }
            }

            //A count of the unknown (fin) grid points
            int scount1 = 0;
            // scount1, the number of State ≥ 0 points, is the size of the reduced system.
            for (int j = 0; j < nrows; j++)
            {
                for (int k = 0; k < ncols; k++)
                {
                    if (State[j, k] >= 0)
                    {
                        scount1++;
                    }
                }
            }
            //Adjusted Source and Unknown vectors (boundary condition T's not included)
            //Adjust Coefficient matrix by getting rid of boundary condition rows and columns
            TUnknownF = new double[scount1];
            CoefficientMatrixF = new double[scount1, scount1];
            SourceF = new double[scount1];
            double[] Rows1 = new double[nrows * ncols];
            double[] Columns1 = new double[ncols * nrows];
            double count;
            // Rows1 and Columns1 count non-zero entries. Every equation row has a non-zero
            // diagonal, while tube rows and columns are never written, so a non-zero count picks
            // out exactly the unknowns.
            for (int j = 0; j < ncols * nrows; j++)
            {
                count = 0;
                for (int k = 0; k < (ncols * nrows); k++)
                {
                    if (CoefficientMatrix[j, k] != 0.0)
                    {
                        count = count + 1;
                    }
                }
                Rows1[j] = count;
            }

            for (int j = 0; j < ncols * nrows; j++)
            {
                count = 0;
                for (int k = 0; k < ncols * nrows; k++)
                {
                    if (CoefficientMatrix[k, j] != 0.0)
                    {
                        count = count + 1;
                    }
                }
                Columns1[j] = count;
            }


            double[,] CoefficientMatrixT = new double[scount1, ncols * nrows];

            int m = 0;
            // SourceF keeps the unknowns in row-major order, the same order in which matrix rows
            // are kept below, so equation m lines up with right-hand side m.
            for (int j = 0; j < nrows; j++)
            {
                for (int k = 0; k < ncols; k++)
                {
                    row = j * ncols + k;
                    if (State[j, k] >= 0)
                    {
                        SourceF[m] = Source[row];
                        TUnknownF[m] = TUnknown[row];
                        m++;
                    }
                }
            }
            m = 0;
            // Two passes drop the empty rows, then the empty columns, leaving the scount1 by
            // scount1 matrix in CoefficientMatrixF.
            for (int j = 0; j < ncols * nrows; j++)
            {
                if (Rows1[j] != 0.0)
                {
                    for (int k = 0; k < ncols * nrows; k++)
                    {
                        CoefficientMatrixT[m, k] = CoefficientMatrix[j, k];
                    }
                    m = m + 1;
                }
            }
            m = 0;
            for (int j = 0; j < ncols * nrows; j++)
            {
                if (Columns1[j] != 0.0)
                {
                    for (int k = 0; k < scount1; k++)
                    {
                        CoefficientMatrixF[k, m] = CoefficientMatrixT[k, j];
                    }
                    m = m + 1;
                }
            }
            m = 0;
            //Solve the linear system CoefficientMatrix*Solution=Source
            CEEEBLAS LU1 = new CEEEBLAS();
            // The solution is read back from SourceF below, so SolveLU is used as solving in place
            // on its right-hand side.
            int success = LU1.SolveLU(scount1, scount1, CoefficientMatrixF, SourceF);
            m = 0;
            // Spreads the reduced solution back into full-grid order, with 0 at tube rows.
            for (int i = 0; i < (ncols * nrows); i++)
            {
                if (Rows1[i] == 0.0)
                {
                    Source[i] = 0.0;
                }
                else
                {
                    Source[i] = SourceF[m];
                    m = m + 1;
                }
            }
            m = 0;
            //Copy the solution back into the temperature grid
            for (int j = 0; j < nrows; j++)
            {
                for (int k = 0; k < ncols; k++)
                {
                    // Only non-zero entries overwrite T, so tube points keep their wall
                    // temperature. An unknown that solves to exactly 0.0 would also keep its old
                    // value.
                    if (Source[m] != 0.0)
                    {
                        T[j, k] = Source[m];

                    }
                    m = m + 1;
                }
            }
        }

        /// <summary>
        /// Performs the same direct solve as ConductionSolver_Matrix, but each fin point also loses
        /// heat to the air through both faces. The diagonal gains −2h/(k·t), and the right-hand
        /// side starts at −2h·T_air/(k·t). Label-0 points get h 0 and so obey plain conduction. The
        /// fin thickness is 2.2E-4, unlike the 1.3E-4 in the relaxation solvers.
        /// </summary>
        public void ConductionSolver_Matrix_TAir(HXData hxData, TubeList tubes, int nXGrid, int nYGrid, int FinNum, string str1, int nSegs)
        {
            double FinThickness = 2.2E-4;
            //Gets number of columns,rows and total resulting grids
            //[W/m·k]
            double thermalcond = 237.0;
            int Columns = hxData.TubeFinGeometryData.NColumns;
            int Rows = hxData.TubeFinGeometryData.NRows;
            int nrows = Rows * nYGrid;
            int ncols = Columns * nXGrid;

            //Grid Spacing
            double stepx = hxData.TubeFinGeometryData.TubeHorizontalSpacing / nXGrid;
            double stepy = hxData.TubeFinGeometryData.TubeVerticalSpacing / nYGrid;
            double distx = stepx * stepx;
            double disty = stepy * stepy;
            //1/delx^2 and 1/dely^2
            double distxsqr = 1 / distx;
            double distysqr = 1 / disty;

            long row, column;
            int ncols1 = ncols - 1;
            int nrows1 = nrows - 1;
            TUnknown = new double[ncols * nrows];
            CoefficientMatrix = new double[ncols * nrows, ncols * nrows];
            Source = new double[ncols * nrows];

            double h_air;
            double T_air;
            double te;
            int tubeno;
            //Assigns values to array, with j (rows) and k (columns)
            for (int j = 0; j < nrows; j++)
            {
                for (int k = 0; k < ncols; k++)
                {
                    if (State[j, k] >= 0)
                    {
                        // A State >= 0 point is a fin point of tube −TubeNum, or a point outside
                        // every fin (label 0), which has no fin face to the air.
                        tubeno = TubeNum[j, k] * (-1);
                        // A tube point never reaches this test, since its State is −1, so tubeno
                        // is either 0 or the owning tube's number.
                        if (tubeno == 0)
                        {
                            h_air = 0;
                            T_air = 0;
                        }
                        else if (tubes[tubeno].Direction == HXTubeDirection.InScreen)
                        {
                            h_air = tubes[tubeno].Segments[nSegs - FinNum + 1].AHTC;
                            T_air = 0.5 * (tubes[tubeno].Segments[nSegs - FinNum + 1].TAirIn + tubes[tubeno].Segments[nSegs - FinNum + 1].TAirOut);
                        }
                        else
                        {
                            h_air = tubes[tubeno].Segments[FinNum].AHTC;
                            T_air = 0.5 * (tubes[tubeno].Segments[FinNum].TAirIn + tubes[tubeno].Segments[FinNum].TAirOut);
                        }
                        // Example: h 50, k 237 and t 2.2E-4 give te ≈ −1918; with T_air 300 the
                        // starting Source is about −5.75E5.
                        te = (-2 * h_air) / (thermalcond * FinThickness);
                        row = j * ncols + k;
                        column = row;
                        // Source starts from the air term, and the tube-neighbour terms below are
                        // added to it.
                        Source[row] = (-2 * h_air * T_air) / (thermalcond * FinThickness);
                        //Corner elements
                        if (j == 0 && k == 0)
                        {
                            // Same corner stencil as the conduction-only solver plus te, which
                            // makes the diagonal more negative where air cooling acts.
                            CoefficientMatrix[row, column] = (-1) * (distxsqr) - (1) * distysqr + te;
                            if (State[j + 1, k] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j + 1, k] * distysqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column + ncols] = distysqr;
                            }
                            if (State[j, k + 1] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j, k + 1] * distxsqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column + 1] = distxsqr;
                            }
                        }
                        else if (j == 0 && k == ncols1)
                        {
                            CoefficientMatrix[row, column] = (-1) * (distxsqr) - (1) * distysqr + te;
                            if (State[j + 1, k] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j + 1, k] * distysqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column + ncols] = distysqr;
                            }
                            if (State[j, k - 1] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j, k - 1] * distxsqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column - 1] = distxsqr;
                            }
                        }
                        else if (j == nrows1 && k == ncols1)
                        {
                            CoefficientMatrix[row, column] = (-1) * (distxsqr) - (1) * distysqr + te;
                            if (State[j - 1, k] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j - 1, k] * distysqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column - ncols] = distysqr;
                            }
                            if (State[j, k - 1] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j, k - 1] * distxsqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column - 1] = distxsqr;
                            }
                        }
                        else if (j == nrows1 && k == 0)
                        {
                            CoefficientMatrix[row, column] = (-1) * (distxsqr) - (1) * distysqr + te;
                            if (State[j - 1, k] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j - 1, k] * distysqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column - ncols] = distysqr;
                            }
                            if (State[j, k + 1] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j, k + 1] * distxsqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column + 1] = distxsqr;
                            }
                        }
                        //Gemometry wall element (Except Corner)
                        else if (j == 0 && k != 0 && k != ncols1)
                        {
                            // Top-row point: three neighbours plus the convection weight on the
                            // diagonal.
                            CoefficientMatrix[row, column] = (-1) * (distxsqr) - (1) * distysqr - (1) * distxsqr + te;
                            if (State[j + 1, k] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j + 1, k] * distysqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column + ncols] = distysqr;
                            }
                            if (State[j, k - 1] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j, k - 1] * distxsqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column - 1] = distxsqr;
                            }
                            if (State[j, k + 1] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j, k + 1] * distxsqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column + 1] = distxsqr;
                            }
                        }
                        else if (j == nrows1 && k != 0 && k != ncols1)
                        {
                            CoefficientMatrix[row, column] = (-1) * (distxsqr) - (1) * distysqr - (1) * distxsqr + te;
                            if (State[j - 1, k] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j - 1, k] * distysqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column - ncols] = distysqr;
                            }
                            if (State[j, k - 1] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j, k - 1] * distxsqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column - 1] = distxsqr;
                            }
                            if (State[j, k + 1] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j, k + 1] * distxsqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column + 1] = distxsqr;
                            }
                        }
                        else if ((k == 0) && (j != 0) && (j != nrows1))
                        {
                            CoefficientMatrix[row, column] = (-1) * (distxsqr) - (1) * distysqr - (1) * distysqr + te;
                            if (State[j - 1, k] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j - 1, k] * distysqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column - ncols] = distysqr;
                            }
                            if (State[j, k + 1] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j, k + 1] * distxsqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column + 1] = distxsqr;
                            }
                            if (State[j + 1, k] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j + 1, k] * distysqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column + ncols] = distysqr;
                            }
                        }
                        else if ((k == ncols1) && (j != 0) && (j != nrows1))
                        {
                            CoefficientMatrix[row, column] = (-1) * (distxsqr) - (1) * distysqr - (1) * distysqr + te;
                            if (State[j - 1, k] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j - 1, k] * distysqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column - ncols] = distysqr;
                            }
                            if (State[j, k - 1] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j, k - 1] * distxsqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column - 1] = distxsqr;
                            }
                            if (State[j + 1, k] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j + 1, k] * distysqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column + ncols] = distysqr;
                            }
                        }
                        // element in the middle
                        else
                        {
                            // Interior point: four neighbour weights plus te. Known tube
                            // neighbours move to Source, as before.
                            CoefficientMatrix[row, column] = (-1) * (distxsqr) - (1) * distxsqr - (1) * distysqr - (1) * distysqr + te;
                            if (State[j - 1, k] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j - 1, k] * distysqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column - ncols] = distysqr;
                            }
                            if (State[j, k - 1] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j, k - 1] * distxsqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column - 1] = distxsqr;
                            }
                            if (State[j + 1, k] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j + 1, k] * distysqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column + ncols] = distysqr;
                            }
                            if (State[j, k + 1] < 0)
                            {
                                Source[row] = Source[row] + (-1) * T[j, k + 1] * distxsqr;
                            }
                            else
                            {
                                CoefficientMatrix[row, column + 1] = distxsqr;
                            }
                        }
                    }
                }
            }

            //A count of the unknown (fin) grid points
            int scount1 = 0;
            for (int j = 0; j < nrows; j++)
            {
                for (int k = 0; k < ncols; k++)
                {
                    if (State[j, k] >= 0)
                    {
                        scount1++;
                    }
                }
            }
            //Adjusted Source and Unknown vectors (boundary condition T's not included)
            //Adjust Coefficient matrix by getting rid of boundary condition rows and columns
            TUnknownF = new double[scount1];
            CoefficientMatrixF = new double[scount1, scount1];
            SourceF = new double[scount1];
            double[] Rows1 = new double[nrows * ncols];
            double[] Columns1 = new double[ncols * nrows];
            double count;
            // Non-zero counts again mark the unknown rows and columns; the te term only adds to
            // diagonals that are already non-zero.
            for (int j = 0; j < ncols * nrows; j++)
            {
                count = 0;
                for (int k = 0; k < (ncols * nrows); k++)
                {
                    if (CoefficientMatrix[j, k] != 0.0)
                    {
                        count = count + 1;
                    }
                }
                Rows1[j] = count;
            }

            for (int j = 0; j < ncols * nrows; j++)
            {
                count = 0;
                for (int k = 0; k < ncols * nrows; k++)
                {
                    if (CoefficientMatrix[k, j] != 0.0)
                    {
                        count = count + 1;
                    }
                }
                Columns1[j] = count;
            }


            double[,] CoefficientMatrixT = new double[scount1, ncols * nrows];

            int m = 0;
            for (int j = 0; j < nrows; j++)
            {
                for (int k = 0; k < ncols; k++)
                {
                    row = j * ncols + k;
                    if (State[j, k] >= 0)
                    {
                        SourceF[m] = Source[row];
                        TUnknownF[m] = TUnknown[row];
                        m++;
                    }
                }
            }
            m = 0;
            for (int j = 0; j < ncols * nrows; j++)
            {
                if (Rows1[j] != 0.0)
                {
                    for (int k = 0; k < ncols * nrows; k++)
                    {
                        CoefficientMatrixT[m, k] = CoefficientMatrix[j, k];
                    }
                    m = m + 1;
                }
            }
            m = 0;
            for (int j = 0; j < ncols * nrows; j++)
            {
                if (Columns1[j] != 0.0)
                {
                    for (int k = 0; k < scount1; k++)
                    {
                        CoefficientMatrixF[k, m] = CoefficientMatrixT[k, j];
                    }
                    m = m + 1;
                }
            }

            m = 0;
            //Solve the linear system CoefficientMatrix*Solution=Source
            CEEEBLAS LU1 = new CEEEBLAS();
            // Same in-place use of SourceF as in ConductionSolver_Matrix: the solution is read
            // back from it.
            int success = LU1.SolveLU(scount1, scount1, CoefficientMatrixF, SourceF);

            m = 0;
            for (int i = 0; i < (ncols * nrows); i++)
            {
                if (Rows1[i] == 0.0)
                {
                    Source[i] = 0.0;
                }
                else
                {
                    Source[i] = SourceF[m];
                    m = m + 1;
                }
            }
            m = 0;
            //Copy the solution back into the temperature grid
            for (int j = 0; j < nrows; j++)
            {
                for (int k = 0; k < ncols; k++)
                {
                    // Only non-zero solved values overwrite T, so tube points keep their wall
                    // temperature. Label-0 points receive their solved values like fin points.
                    if (Source[m] != 0.0)
                    {
                        T[j, k] = Source[m];
                    }
                    m = m + 1;
                }
            }



        }
    }
}
