/*
 * Models a finned-tube heat exchanger as tube segments that also conduct heat to neighbouring
 * tubes through shared fins, and iterates the refrigerant side and air side until the air-side
 * residual settles. Run calls RunIntermediate, which calls CreateHX to build the tubes and then
 * links every tube segment to its neighbours through ConductionData records in NayBur. Each outer
 * pass of Run repeats SuccessiveRefrigerantSide until the summed wall temperatures stop moving,
 * then calls SuccessiveAirSide for a residual. The refrigerant pass starts at the inlet tubes and
 * moves flow through the junctions in mJTA, mixing tube outlets and refreshing neighbour wall data
 * before each tube's Energy call. Two private correlations give air heat transfer coefficients for
 * slit fins (FinType 4) and louvered fins (FinType 3).
 */
using System;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using MELTEREN.IXSATOR.HXSolvers;
using MELTEREN.IXSATOR.Correlations;
using System.Diagnostics.CodeAnalysis;
using MELTEREN.Fluids;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Extends HXTFResSolver with fin conduction between neighbouring tubes. It reads the inherited
    /// tube list, segment count, junction table and air-side fields, and keeps neighbour data in
    /// NayBur, a grid indexed [tube, segment] from 1. Entry 0 of every such grid is left empty, so
    /// loops start at 1. Per segment, NayBur holds one ConductionData entry for each neighbour
    /// tube.
    /// </summary>
    [SuppressMessage("Microsoft.Maintainability", "CA1506:AvoidExcessiveClassCoupling", Justification = "No Action")]
    public class HXFTFResSolver : HXTFResSolver
    {

        /// <summary>
        /// default ctor
        /// </summary>
        public HXFTFResSolver()
        {
        }

        /// <summary>
        /// Builds one tube object per entry in mHXData.TotalTubes. Tubes are numbered
        /// 1..TotalTubes. All tubes get the same air, fluid, correlation, fin and material settings
        /// from a single template. Each tube then gets its own inner and outer diameter. Tubes
        /// whose header type is PluggedUnused are switched off. This method must run before
        /// anything that reads Tubes, because it can replace the whole list.
        /// </summary>
        protected override void CreateHX()
        {
            int mTotalTubes = mHXData.TotalTubes;

            // An existing list is kept when its count already matches, and each slot is
            // overwritten below. A list of the wrong size is replaced, so a change in tube count
            // between runs is picked up here.
            if (this.mTubes == null || this.Tubes.Count != mTotalTubes)
            {
                this.mTubes = new TubeList(mTotalTubes);
            }

            // A single template collects every input shared by all tubes. Its TubeID and TubeOD
            // are set here from the uniform geometry, but the loop below overwrites them per tube
            // before each copy is taken.
            HXTubeSegmentInputData segmentInputData = new HXTubeSegmentInputData();

            segmentInputData.AirProperties = this.mDryAirProps;
            segmentInputData.RefrigerantProperties = this.mBriterioProps;
            segmentInputData.Correlations = this.mCorrelations;
            segmentInputData.FinContactResistance = this.mFinData.ContactResistance;
            segmentInputData.FoulingResistance = this.mHXData.MaterialData.FoulingResistance;
            segmentInputData.TubeID = this.mTFGeometryData.TubeID;
            segmentInputData.TubeOD = this.mTFGeometryData.TubeOD;
            segmentInputData.TubeThermalConductivity = this.mHXData.MaterialData.TubeThermalConductivity;

            segmentInputData.TubeLength = this.mTFGeometryData.TubeLength;
            segmentInputData.PropertyLibraryName = (LibraryName)this.mHXData.ApplicationData.PropertyLibraryType;

            segmentInputData.FinThermalConductivity = this.mHXData.MaterialData.FinThermalConductivity;

            segmentInputData.TransMultiplier = this.mFinData.TransMultiplier;
            segmentInputData.LongMultiplier = this.mFinData.LongMultiplier;

            segmentInputData.Refrigerant = this.mTubeFluid;
            segmentInputData.SecondaryFluid = this.mShellFluid;

            segmentInputData.MicrofinCount = this.mHXData.TubeFinGeometryData.MicrofinCount;
            segmentInputData.MicrofinHeight = this.mHXData.TubeFinGeometryData.MicrofinHeight;
            segmentInputData.MicrofinPitch = this.mHXData.TubeFinGeometryData.MicrofinPitch;
            segmentInputData.MicrofinTipWidth = this.mHXData.TubeFinGeometryData.MicrofinTipWidth;
            segmentInputData.MicrofinApexAngle = this.mHXData.TubeFinGeometryData.MicrofinApexAngle;
            segmentInputData.MicrofinSpiralAngle = this.mHXData.TubeFinGeometryData.MicrofinSpiralAngle;
            segmentInputData.TubeSurfaceType = this.mHXData.TubeFinGeometryData.TubeSurfaceType;

            double pcrit=0.0;
            double tcrit=0.0;
            double rhoCrit=0.0;
            // Critical pressure, temperature and density are looked up once for the tube fluid and
            // stored in the template, so all tubes share these values.
            HXSolver.GetCriticalProperties(this.mBriterioProps, this.mTubeFluid, ref pcrit, ref tcrit, ref rhoCrit);
            segmentInputData.PCrit = pcrit;
            segmentInputData.rhoCrit = rhoCrit;
            segmentInputData.TCrit = tcrit;

            HXFTFResTube tube = null;

            // Slot 0 of TubeIDs, TubeODs and Tubes is not used; tube numbers run 1..mTotalTubes.
            // Each per-tube array must therefore have at least mTotalTubes + 1 entries.
            for (int i = 1; i <= mTotalTubes; i++)
            {

                // The per-tube diameters overwrite the template values just before cloning. A tube
                // therefore gets its own diameters even when tubes differ in size.
                segmentInputData.TubeID = this.mHXData.TubeFinGeometryData.TubeIDs[i];
                segmentInputData.TubeOD = this.mHXData.TubeFinGeometryData.TubeODs[i];
 
                // Tube i is given the result of Clone, taken after its diameters are set on the
                // template, rather than the template itself.
                IHXTFSegmentInputData inputData = (IHXTFSegmentInputData)segmentInputData.Clone();
                tube = new HXFTFResTube();
                this.Tubes[i] = tube;
                this.Tubes[i].Index = i;
                // The tube is created with the segment count and segment type before its inputs
                // are attached and before its header type is set.
                this.Tubes[i].Initialize(this.mHXData.TubeFinGeometryData.NSegments, SegmentType);
                tube.SetTFTubeInputs(inputData);
                tube.TraceDetails = this.TraceDetails;

                tube.TubeType = this.mHXData.TubeConnections.GetTubeType(i);

                // A tube marked PluggedUnused is forced to the InScreen direction and set
                // inactive. The FPI and neighbour-segment mapping in the intermediate step follow
                // from that direction. The neighbour setup also cuts fin conduction to and from
                // such tubes.
                if (tube.TubeType == HXTubeEndHeaderType.PluggedUnused)
                {
                    tube.Direction = HXTubeDirection.InScreen;
                    tube.IsActive = false;
                }


            }

        }

        /// <returns>HXCoilResultsOverall</returns>
        [SuppressMessage("Microsoft.Maintainability", "CA1502:AvoidExcessiveComplexity", Justification = "No Action")]
        public override HXCoilResultsOverall RunIntermediate()
        {
            // Delegates to the grid-based setup below that reads FPIGeneric, TubeODGeneric and the
            // CutTubes list. The method after this one uses the older per-tube FPIs and TubeODs
            // arrays.
            return RunIntermediate_Varun();
        }


        /// <summary>
        /// Older version of the neighbour setup. All pairs start as cut (-1), and any pair found as
        /// a neighbour is set to 1. Fin counts per segment come from FinData.FPIs, and the contact
        /// width comes from each neighbour's entry in TubeODs. It returns error -99 if the junction
        /// table fails validation, and success otherwise.
        /// </summary>
        private HXCoilResultsOverall RunIntermediate_Original()
        {
            HXCoilResultsOverall Res = new HXCoilResultsOverall();
            //Creates mTubes (ID OD properties)
            this.CreateHX();

            // One ConductionGrid is made per segment index 0..NSegs. Only indices 1..NSegs are
            // filled by the grid loop further down.
            ConductionGrid[] ConductionGridArray = new ConductionGrid[this.NSegs + 1];
            int g = 0;
            for (; g <= this.NSegs; g++)
            {
                ConductionGridArray[g] = new ConductionGrid();
            }
            // The junction table is checked only after CreateHX has run. A failed check returns
            // error -99 with the tubes already built.
            if (!ValidateJTA())
            {
                Res.SetError(-99, "Invalid JTA");
                return Res;
            }


            // These base-class steps run in a fixed order. Dimensions and air-side averages come
            // first, then bend radius and air-side initialisation. The air heat transfer and
            // pressure-drop step follows, and the inlet and outlet boundary conditions are updated
            // last. Later steps read values the earlier ones set.
            this.CalculateDimensions();
            CalculateAirSideAverages();
            this.CalculateBendRadius();
            this.InitializeAirSide();

            this.CalculateAirHTCDP();
            this.UpdateInletBC();
            this.UpdateOutletBC();

            int numInletTubes = this.mInletStreams[0].TubeNumber;
            int LengthJTA = this.JTA.GetLength(0);

            // TDB is the starting air outlet temperature given to every segment below.
            double OAT = 280;
            double TDB = 308.15;
            double dtr = (OAT - TDB) / (NTubes * NSegs);


            int t, s;
            // Each segment starts with its air inlet and wall temperature taken from the first row
            // of mTAir for that segment, so all tubes begin with the same temperature profile
            // along their length.
            for (t = 1; t <= this.Tubes.Count; t++)
            {
                for (s = 1; s <= NSegs; s++)
                {
                    Tubes[t].Segments[s].TAirIn = mTAir[1, s];
                    Tubes[t].Segments[s].TAirOut = TDB;
                    Tubes[t].Segments[s].TWall = mTAir[1, s];
                    Tubes[t].Segments[s].NSegmentsHout = this.NSegs;
                }
            }




            // These arrays hold, per tube, the neighbour tube numbers, distances and fractions.
            // They are replaced by the grid calls below.
            List<int>[] HNayTube = new List<int>[NTubes + 1];
            List<double>[] HDist = new List<double>[NTubes + 1];
            List<int>[] HNaySeg1 = new List<int>[NTubes + 1];
            List<int>[] HNaySeg2 = new List<int>[NTubes + 1];
            List<double>[] HFrac = new List<double>[NTubes + 1];


            // cut[seg,i,j]==-1 : there is a cut between tubes i and j.
            // cut[seg,i,j]==1 : tubes i and j are uncut and conduction should be felt.
            double[,,] Cut = new double[NSegs + 1, NTubes + 1, NTubes + 1];
            // Every tube pair in every segment starts cut (-1). The neighbour loop below switches
            // a pair to 1 only when it appears in a tube's neighbour list.
            for (int s1 = 1; s1 <= NSegs; s1++)
            {
                for (int i = 1; i <= NTubes; i++)
                {
                    for (int j = 1; j <= NTubes; j++)
                    {
                        Cut[s1, i, j] = -1;
                    }
                }
            }



            int numberConfiguration = mHXData.TubeFinGeometryData.Configuration;
            int kc = 0;
            // Each pass builds the grid and fin data for segment L and then replaces the three
            // neighbour arrays. The lists used afterwards therefore come from the pass for segment
            // NSegs, and the same list is applied to every segment of a tube.
            for (int L = 1; L <= NSegs; L++)
            {
                //divide the tube in the lth segment into grids, and determine the xy-coordinate of the lrs, lls...of each circle
                ConductionGridArray[L].CreateGrid(mHXData, 1,
                                  mHXData.TubeFinGeometryData.XGridPerSegment, mHXData.TubeFinGeometryData.YGridPerSegment, numberConfiguration, kc);

                //get and store properties of all fins
                ConductionGridArray[L].GetFinSpecs(mHXData, mTubes, mHXData.TubeFinGeometryData.XGridPerSegment, mHXData.TubeFinGeometryData.YGridPerSegment, NSegs);

                HNayTube = ConductionGridArray[L].GetNeighbors(mHXData, mTubes, mHXData.TubeFinGeometryData.XGridPerSegment,
                                                mHXData.TubeFinGeometryData.YGridPerSegment, NSegs);
                HDist = ConductionGridArray[L].GetNeighborDist(mHXData, mTubes, mHXData.TubeFinGeometryData.XGridPerSegment,
                                                mHXData.TubeFinGeometryData.YGridPerSegment, NSegs);
                HFrac = ConductionGridArray[L].GetNeighborFractions(mHXData, mTubes, mHXData.TubeFinGeometryData.XGridPerSegment,
                                                mHXData.TubeFinGeometryData.YGridPerSegment, NSegs);

            }

            //First set up the FPIs from the jagged 2d array into vectors.
            for (int i = 1; i <= this.Tubes.Count; i++)
            {
                for (int j = 1; j <= this.NSegs; j++)
                {
                    // OutScreen tubes read FPIs in segment order. Other tubes read them mirrored.
                    // For example, with NSegs = 10, segment 2 of an InScreen tube takes column 9
                    // of the FPIs table.
                    if (Tubes[i].Direction == HXTubeDirection.OutScreen)
                    {
                        Tubes[i].Segments[j].FPI = this.mHXData.FinData.FPIs[i, j];
                    }
                    else
                    {
                        Tubes[i].Segments[j].FPI = this.mHXData.FinData.FPIs[i, this.NSegs - j + 1];
                    }
                }
            }



            // NayBur[i, j] gets one ConductionData per neighbour of tube i. The entries are added
            // in the order of that tube's neighbour list, and that order is the same for every
            // segment j.
            NayBur = new ArrayList[NTubes + 1, NSegs + 1];
            for (int i = 1; i <= NTubes; i++)
            {
                List<int> nayTubeList = HNayTube[i];
                List<double> distList = HDist[i];
                List<double> fractionList = HFrac[i];

                for (int j = 1; j <= NSegs; j++)
                {
                    NayBur[i, j] = new ArrayList();

                    for (int rowIndex = 0; rowIndex < nayTubeList.Count; rowIndex++)
                    {
                        ConductionData ND = new ConductionData();

                        // Listing a pair as neighbours is what marks it uncut here. The value is
                        // set only in direction i to neighbour, not in reverse.
                        Cut[j, i, nayTubeList[rowIndex]] = 1;
                        ND.Cut = Cut[j, i, nayTubeList[rowIndex]];
                        //Nay Tube Info
                        ND.NayTube = nayTubeList[rowIndex];
                        ND.Dist = distList[rowIndex];
                        ND.FinTh = this.mHXData.FinData.FinThickness;
                        // Neighbours in the same column are flagged as the same bank.
                        if ((Tubes[ND.NayTube].Col != Tubes[i].Col))
                            ND.IsSameBank = false;
                        else
                            ND.IsSameBank = true;

                        ND.Width = this.mHXData.TubeFinGeometryData.TubeODs[nayTubeList[rowIndex]];

                        // When the two tubes run the same way, segment j faces the neighbour's
                        // segment j. Otherwise it faces the mirrored segment NSegs - j + 1, and
                        // Dir is false. For example, with NSegs = 8, segment 3 faces segment 6.
                        if ((int)Tubes[i].Direction == (int)Tubes[nayTubeList[rowIndex]].Direction)
                        {
                            ND.NaySeg = j;
                            ND.Dir = true;
                        }
                        else
                        {
                            ND.NaySeg = this.NSegs - j + 1;
                            ND.Dir = false;
                        }

                        ND.WallT = Tubes[nayTubeList[rowIndex]].Segments[ND.NaySeg].TWall;
                        // Fins per segment come from FPI, converted with 0.0254 (metres per inch),
                        // multiplied by TubeLength and divided by NSegs. For example, FPI 14,
                        // length 1.0 and 10 segments give about 55.1 fins.
                        ND.NFin = (Tubes[nayTubeList[rowIndex]].Segments[ND.NaySeg].FPI / 0.0254) * this.mHXData.TubeFinGeometryData.TubeLength / this.NSegs;
                        ND.NayFrac = fractionList[rowIndex];
                        NayBur[i, j].Add(ND);
                    }
                }
            }

            // Each segment gets a reference to its neighbour list, cast to the HXTFResSegment type
            // that carries Naybur.
            for (int i = 1; i <= Tubes.Count; i++)
            {
                for (int j = 1; j <= this.NSegs; j++)
                {
                    ((HXTFResSegment)(Tubes[i].Segments[j])).Naybur = NayBur[i, j];
                }
            }



            // Success is reported with code 0 and an empty message. The caller then checks
            // Success().
            Res.SetError(0, "");
            return Res;
        }

        /// <summary>
        /// Current neighbour setup, called by RunIntermediate. It builds the tubes and runs the
        /// base-class setup steps, sets starting temperatures and builds grids for the neighbour
        /// lists. It then assigns FPI per segment and creates a ConductionData for every tube,
        /// segment and neighbour, with conduction switched on (Cut = 1) or off (Cut = 0). It
        /// returns error -99 for an invalid junction table, and success otherwise.
        /// </summary>
        private HXCoilResultsOverall RunIntermediate_Varun()
        {
            HXCoilResultsOverall Res = new HXCoilResultsOverall();
            //Creates Tubes (ID OD properties)
            this.CreateHX();

            // Grids are allocated for indices 0..NSegs. Only 1..NSegs are built in the loop below.
            ConductionGrid[] ConductionGridArray = new ConductionGrid[this.NSegs + 1];
            int j;
            for (j = 0; j <= this.NSegs; j++)
            {
                ConductionGridArray[j] = new ConductionGrid();
            }
            // Validation runs after CreateHX, so the tube list exists even when this returns error
            // -99.
            if (!ValidateJTA())
            {
                Res.SetError(-99, "Invalid JTA");
                return Res;
            }


            // Setup steps run in this order because later ones read what earlier ones set:
            // dimensions, air-side averages, bend radius, air-side initialisation, air heat
            // transfer and pressure drop, then inlet and outlet boundary conditions.
            this.CalculateDimensions();
            CalculateAirSideAverages();
            this.CalculateBendRadius();
            this.InitializeAirSide();

            this.CalculateAirHTCDP();
            this.UpdateInletBC();
            this.UpdateOutletBC();

            int numInletTubes = this.mInletStreams[0].TubeNumber;
            int LengthJTA = this.JTA.GetLength(0);

            double OAT = 280;
            double TDB = 308.15;
            double dtr = (OAT - TDB) / (NTubes * NSegs);


            // Starting state for every tube: air inlet and wall temperature from the first row of
            // mTAir per segment, air outlet fixed at TDB, and NSegmentsHout set to the segment
            // count.
            int t, s;
            for (t = 1; t <= this.Tubes.Count; t++)
            {
                for (s = 1; s <= NSegs; s++)
                {
                    Tubes[t].Segments[s].TAirIn = mTAir[1, s];
                    Tubes[t].Segments[s].TAirOut = TDB;
                    Tubes[t].Segments[s].TWall = mTAir[1, s];
                    Tubes[t].Segments[s].NSegmentsHout = this.NSegs;
                }
            }




            List<int>[] HNayTube = new List<int>[NTubes + 1];
            List<double>[] HDist = new List<double>[NTubes + 1];
            List<int>[] HNaySeg1 = new List<int>[NTubes + 1];
            List<int>[] HNaySeg2 = new List<int>[NTubes + 1];
            List<double>[] HFrac = new List<double>[NTubes + 1];


            // cut[seg,i,j]==0 : there is a cut between tubes i and j.
            // cut[seg,i,j]==1 : tubes i and j are uncut and conduction should be felt.
            int s1, i, k;
            // Here 1 means conduction is on and 0 means it is cut. Every pair in every segment
            // starts at 1. The neighbour loop then clears pairs by column distance, by the
            // CutTubes list and by plugged tubes.
            double[,,] Cut = new double[NSegs + 1, NTubes + 1, NTubes + 1];
            for (s1 = 1; s1 <= NSegs; s1++)
            {
                for (i = 1; i <= NTubes; i++)
                {
                    for (k = 1; k <= NTubes; k++)
                    {
                        Cut[s1, i, k] = 1;
                    }
                }
            }



            int numberConfiguration = mHXData.TubeFinGeometryData.Configuration;
            int kc = 0;
            // Each pass replaces the neighbour, distance and fraction arrays. The lists used
            // afterwards come from segment NSegs and are shared by every segment of a tube.
            for (int L = 1; L <= NSegs; L++)
            {
                //divide the tube in the lth segment into grids, and determine the xy-coordinate of the lrs, lls...of each circle
                ConductionGridArray[L].CreateGrid(mHXData, 1,
                                  mHXData.TubeFinGeometryData.xGridsperSeg, mHXData.TubeFinGeometryData.yGridsperSeg, numberConfiguration, kc);

                //get and store properties of all fins
                ConductionGridArray[L].GetFinSpecs(mHXData, mTubes, mHXData.TubeFinGeometryData.xGridsperSeg, mHXData.TubeFinGeometryData.yGridsperSeg, NSegs);

                HNayTube = ConductionGridArray[L].GetNeighbors(mHXData, mTubes, mHXData.TubeFinGeometryData.xGridsperSeg,
                                                mHXData.TubeFinGeometryData.yGridsperSeg, NSegs);
                HDist = ConductionGridArray[L].GetNeighborDist(mHXData, mTubes, mHXData.TubeFinGeometryData.xGridsperSeg,
                                                mHXData.TubeFinGeometryData.yGridsperSeg, NSegs);
                HFrac = ConductionGridArray[L].GetNeighborFractions(mHXData, mTubes, mHXData.TubeFinGeometryData.xGridsperSeg,
                                                mHXData.TubeFinGeometryData.yGridsperSeg, NSegs);

            }

            //First set up the FPIs from the jagged 2d array into vectors.
            if (mHXData.FinData.FPIGeneric == null)
            {
                // With no FPIGeneric table, every segment of every tube takes the single fin
                // density FinData.FPI.
                for (int i1 = 1; i1 <= this.Tubes.Count; i1++)
                {
                    for (int j1 = 1; j1 <= this.NSegs; j1++)
                    {
                        Tubes[i1].Segments[j1].FPI = this.mHXData.FinData.FPI;
                    }
                }
            }
            else
            {
                // With a table, OutScreen tubes read it in segment order and other tubes read it
                // mirrored. For example, with NSegs = 6, segment 1 of an InScreen tube reads
                // column 6.
                for (int i1 = 1; i1 <= this.Tubes.Count; i1++)
                {
                    for (int j1 = 1; j1 <= this.NSegs; j1++)
                    {
                        if ((int)Tubes[i1].Direction == (int)HXTubeDirection.OutScreen)
                        {
                            Tubes[i1].Segments[j1].FPI = this.mHXData.FinData.FPIGeneric[i1, j1];
                        }
                        else
                        {
                            Tubes[i1].Segments[j1].FPI = this.mHXData.FinData.FPIGeneric[i1, this.NSegs - j1 + 1];
                        }
                    }
                }
            }



            // One list per tube and segment holds one ConductionData per neighbour. Each list
            // follows that tube's neighbour order, so index k means the same neighbour in every
            // segment of the tube. SuccessiveRefrigerantSidePr relies on this when it writes into
            // mirrored segments.
            NayBur = new ArrayList[NTubes + 1, NSegs + 1];
            for (i = 1; i <= NTubes; i++)
            {
                List<int> nayTubeList = HNayTube[i];
                List<double> distList = HDist[i];
                List<double> fractionList = HFrac[i];
                for (j = 1; j <= NSegs; j++)
                {
                    NayBur[i, j] = new ArrayList();
                    for (int rowIndex = 0; rowIndex < nayTubeList.Count; rowIndex++)
                    {
                        ConductionData ND = new ConductionData();

                        // Column distance is the absolute difference of the Col values. Pairs more
                        // than one column apart are cut: columns 1 and 3 give 2 and are cut, while
                        // columns 2 and 3 give 1 and stay on.
                        double distBetweenTubes = Math.Abs(Tubes[i].Col - Tubes[nayTubeList[rowIndex]].Col);
                        if (distBetweenTubes > 1 * 1)
                            Cut[j, i, nayTubeList[rowIndex]] = 0;


                        //Now manually cutout certain neighbors
                        for (k = 0; k < mHXData.TubeFinGeometryData.CutTubes.Count; k++)
                        {
                            // Every pair in the CutTubes list is cleared in both directions for
                            // segment j before ND.Cut is read. A listed pair is therefore cut
                            // whatever its column distance.
                            Cut[j, mHXData.TubeFinGeometryData.CutTubes[k].First, mHXData.TubeFinGeometryData.CutTubes[k].Second] = 0;
                            Cut[j, mHXData.TubeFinGeometryData.CutTubes[k].Second, mHXData.TubeFinGeometryData.CutTubes[k].First] = 0;
                        }

                        //Set tube that were open to the environment to no fin conduction
                        if (Tubes[i].TubeType == HXTubeEndHeaderType.PluggedUnused || Tubes[nayTubeList[rowIndex]].TubeType == HXTubeEndHeaderType.PluggedUnused)
                            Cut[j, i, nayTubeList[rowIndex]] = 0;

                        // The record takes the pair's cut value after all three clearing rules
                        // have been applied.
                        ND.Cut = Cut[j, i, nayTubeList[rowIndex]];
                        //Nay Tube Info
                        ND.NayTube = nayTubeList[rowIndex];
                        ND.Dist = distList[rowIndex];
                        ND.FinTh = this.mHXData.FinData.FinThickness;
                        if ((Tubes[ND.NayTube].Col != Tubes[i].Col))
                            ND.IsSameBank = false;
                        else
                            ND.IsSameBank = true;

                        // Contact width is the uniform TubeOD when no TubeODGeneric table exists,
                        // and otherwise the neighbour tube's own entry.
                        if (mHXData.TubeFinGeometryData.TubeODGeneric == null)
                        {
                            ND.Width = this.mHXData.TubeFinGeometryData.TubeOD;
                        }
                        else
                        {
                            ND.Width = this.mHXData.TubeFinGeometryData.TubeODGeneric[nayTubeList[rowIndex]];
                        }

                        // Same-direction neighbours face segment j. Opposite-direction neighbours
                        // face segment NSegs - j + 1 with Dir false. For example, NSegs = 10 and j
                        // = 4 gives segment 7.
                        if ((int)Tubes[i].Direction == (int)Tubes[nayTubeList[rowIndex]].Direction)
                        {
                            ND.NaySeg = j;
                            ND.Dir = true;
                        }
                        else
                        {
                            ND.NaySeg = NSegs - j + 1;
                            ND.Dir = false;
                        }

                        // WallT starts from the neighbour segment's starting wall temperature. The
                        // refrigerant pass refreshes it before each Energy call.
                        ND.WallT = Tubes[nayTubeList[rowIndex]].Segments[ND.NaySeg].TWall;
                        // Fins in the segment are FPI divided by 0.0254 (metres per inch), times
                        // TubeLength, divided by NSegs. For example, FPI 12, length 0.8 and 8
                        // segments give 12/0.0254 × 0.1, about 47.2 fins.
                        ND.NFin = (Tubes[nayTubeList[rowIndex]].Segments[ND.NaySeg].FPI / 0.0254) * this.mHXData.TubeFinGeometryData.TubeLength / this.NSegs;
                        ND.NayFrac = fractionList[rowIndex];
                        NayBur[i, j].Add(ND);
                    }
                }
            }

            // Each segment gets a reference to its neighbour list. The refrigerant pass edits
            // these records later through NayBur.
            for (int i1 = 1; i1 <= Tubes.Count; i1++)
            {
                for (int j1 = 1; j1 <= this.NSegs; j1++)
                {
                    Tubes[i1].Segments[j1].Naybur = NayBur[i1, j1];
                }
            }



            Res.SetError(0, "");
            return Res;
        }

        /// <returns>IHXResults</returns>
        public override IHXResults Run()
        {
            // Top-level solve. It returns results carrying an error code. Codes: -999 for missing
            // data or a run that hits the iteration cap when that is set to fail; the intermediate
            // step's own code; -8999 for property errors; -7001 for ApplicationException, which
            // includes user cancel; -7999 for any other exception. Success is 0.
            HXCoilResults Res = new HXCoilResults();

            // Without input data nothing can be built, so the method returns at once with -999.
            if (this.mHXData == null)
            {
                Res.SetError(-999, Properties.Resources.ERRMSG_HXDATA_NULL);
                return Res;
            }

            // Two status values, iteration count and residual, are passed to the progress callback
            // under these labels.
            double[] solutionStatus = new double[2];
            string[] solutionStatusDescription = new string[2] { "Iteration", "Residual" };

            double residual = 0.0;

            DateTime StartTime = DateTime.Now;
            int mNIterationsLimit = this.mMaxIter;

            try
            {
                solutionStatus[0] = 0.0;
                solutionStatus[1] = 0.0;
                // The progress callback is optional. It gets zeros before any work starts.
                if (this.updateHandle != null)
                    this.updateHandle(solutionStatusDescription, solutionStatus, null);

                // Tube creation and neighbour setup. Any error code from it is copied into the
                // result and the solve stops.
                HXCoilResultsOverall ResIntermediate = RunIntermediate();

                if (!ResIntermediate.Success())
                {
                    Res.SetError(ResIntermediate.ErrorCode, ResIntermediate.ErrorMessage);
                    return Res;
                }

                // A dimensions-only request returns after setup with the overall results filled.
                // The flag is reset to false so the next Run does the full solve.
                if (this.mHXData.SolverParameters.RunDimensionsOnly)
                {
                    this.mHXData.SolverParameters.RunDimensionsOnly = false;
                    this.PopulateOverallResults(Res);
                    return Res;
                }

                // A requested air tolerance is used only if it lies strictly between 0.0001 and
                // 0.01. Anything else, including 0 or 0.05, falls back to 0.0001.
                if ((this.mHXData.SolverParameters.SuccessiveAirTolerance > 0.0001) & (this.mHXData.SolverParameters.SuccessiveAirTolerance < 0.01))
                {//then use temp tolerance passed
                    this.mSuccessiveAirTolerance = this.mHXData.SolverParameters.SuccessiveAirTolerance; 
                }
                else //use default
                {
                    this.mSuccessiveAirTolerance = 0.0001;
                }

                // Outer loop: refrigerant passes until wall temperatures settle, then one air-side
                // pass that gives the residual. It ends when the residual is within tolerance or
                // the count passes mNIterationsLimit.
                int IterationCount = 0;
                //Begin Fraction Step Iteration
                do
                {
                    IterationCount++;
                    System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceInfo, "HXTFSolver.Run : Begin Fract Step Iteration - " + IterationCount.ToString());
                    // The cancel callback is checked before and after the refrigerant work.
                    // Cancelling throws ApplicationException, which the handler below turns into
                    // code -7001.
                    if (this.cancelHandle != null && this.cancelHandle())
                        throw new ApplicationException("Execution terminated by the user.");


                    double refSide = 0.0;
                    double refSide2 = 0.0;
                    int itt = 0;
                    double tol = 0.0;


                    // Inner loop: each pass sums every segment wall temperature before and after
                    // SuccessiveRefrigerantSide. It repeats while the mean change per segment
                    // exceeds 0.01 and the pass count is at most 50, so there are at most 51
                    // passes.
                    do
                    {
                        tol = 0.0;
                        refSide = 0.0;
                        refSide2 = 0.0;
                        for (int t = 1; t <= NTubes; t++)
                            for (int s = 1; s <= NSegs; s++)
                                refSide += Tubes[t].Segments[s].TWall;

                        SuccessiveRefrigerantSide();

                        //Calculate tolerance based on wall tempeartures. Can be used instead of pressure and enthalpy tolerance
                        for (int t = 1; t <= NTubes; t++)
                            for (int s = 1; s <= NSegs; s++)
                                refSide2 += Tubes[t].Segments[s].TWall;
                        // Mean absolute change of the summed wall temperatures per segment. For
                        // example, 40 tubes × 10 segments with sums differing by 2.0 gives 0.005,
                        // which ends the loop.
                        tol = Math.Abs(refSide2 - refSide) / (mHXData.TotalTubes * mHXData.NSegments);
                        itt++;
                    } while ((tol > 0.01) && (itt <= 50));

                    if (this.cancelHandle != null && this.cancelHandle())
                        throw new ApplicationException("Execution terminated by the user.");


                    // The air-side pass uses the wall temperatures just settled. Its residual
                    // drives the outer loop test and the progress report.
                    residual = SuccessiveAirSide();

                    System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceInfo, "HXTFSolver.Run : Successive Air Residual - " + residual.ToString());
                    solutionStatus[0] = IterationCount;
                    solutionStatus[1] = residual;
                    if (this.updateHandle != null)
                        this.updateHandle(solutionStatusDescription, solutionStatus, null);

                    System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceInfo, "HXTFSolver.Run : End Fract Step Iteration - " + IterationCount.ToString());

                    //Successive substitution has been further constrained by usage of successiverefrigerantiteration as well.
                    //Windage the number of iterations by checking proximity to convergence

                    if (mNIterationsLimit <= this.mMaxIter && (mNIterationsLimit - IterationCount < 5))
                    {
                        // When the count gets within 5 of a limit that has not yet been raised,
                        // the limit is raised once. A limit below 3 × NColumns becomes 6 ×
                        // NColumns; otherwise it grows by 10. For example, mMaxIter 20 with 4
                        // columns reaches iteration 16 and becomes 30. The new limit then exceeds
                        // mMaxIter, so it is not raised again.
                        if (mNIterationsLimit < 3 * this.mHXData.NColumns)
                        {
                            mNIterationsLimit = 6 * this.mHXData.NColumns;
                        }
                        else
                        {
                            mNIterationsLimit += 10;
                        }
                    }



                } while (System.Math.Abs(residual) > this.mSuccessiveAirTolerance && IterationCount <= mNIterationsLimit);
                //End Fraction Step Iteration
                Res.OverallResults.IterationCount = IterationCount;

                // A count at or above the final limit is logged as a warning. It becomes an error
                // only when ErrorOnOuterIterationLimit is set, in which case the method returns
                // before results are filled.
                if (IterationCount >= mNIterationsLimit)
                {
                    System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceWarning,
                        "HXFTFSolver.Run : Fractional Step iteration did not converge within " + mNIterationsLimit.ToString() + " iterations.");
                    if (this.mHXData.SolverParameters.ErrorOnOuterIterationLimit == true)
                    {
                        Res.SetError(-999, "HXFTFSolver fraction step iteration did not converge with " + mMaxIter.ToString() + " iterations.");
                        return Res;
                    }
                }

                // Elapsed time is stored in seconds before the results are filled.
                TimeSpan TS = System.DateTime.Now - StartTime;
                Res.OverallResults.TimeRequired = TS.TotalSeconds;


                //  Assign the magnitudes and calculate the overall results...

                this.UpdateRefrigerantIOStates();
                // Refrigerant inlet and outlet states are updated first, because PopulateResults
                // reads them.
                this.PopulateResults(Res);

                Res.SetError(0, "");
            }
            catch (BRITERIOPropsException FPE)
            {
                // Property-library errors are logged with their detailed message and stack trace.
                // Only the detailed message is returned, under code -8999.
                string outString = FPE.Message + FPE.GetDetailedMessage();
                outString += FPE.StackTrace != null ? FPE.StackTrace : ""; // add stack trace
                System.Diagnostics.Trace.WriteLine(outString);
                Res.SetError(-8999, FPE.GetDetailedMessage());
            }

            catch (ApplicationException ex)
            {
                // ApplicationException covers user cancel and the solver's own limit and
                // zero-division errors. The message and any inner message are returned, separated
                // by a newline, under code -7001.
                string eStr = ex.Message + (ex.StackTrace != null ? ex.StackTrace : ""); // add stack trace
                System.Diagnostics.Trace.WriteLine("Error in HXFTFSolver.Run : " + eStr);
                StringBuilder eStrBuilder = new StringBuilder();
                eStrBuilder.Append(ex.Message);
                eStrBuilder.Append(Environment.NewLine);
                if (ex.InnerException != null)
                {
                    eStrBuilder.Append(ex.InnerException.Message);
                }
                Res.SetError(-7001, eStrBuilder.ToString());
            }
            catch (Exception ex)
            {
                // Any other exception is logged with its stack trace and returned with its message
                // under code -7999.
                string eStr = ex.Message + (ex.StackTrace != null ? ex.StackTrace : ""); // add stack trace
                System.Diagnostics.Trace.WriteLine("Error in HXFTFSolver.Run : " + eStr);

                Res.SetError(-7999, ex.Message);
            }


            return Res;
        }

        /// <summary>
        /// Air-side heat transfer coefficient for slit fins. It throws ArgumentException unless
        /// FinType is 4. The Reynolds number uses the peak velocity (face area × p / minimum
        /// free-flow area) and the length 2 × fin thickness + tube OD. A Colburn j factor is chosen
        /// from two fits and turned into a coefficient as j × G × Cp / Pr^(2/3), where G is air
        /// density × peak velocity.
        /// </summary>
        private double UpdateSlitAirHTC(AirHTCDPInputs inputs, double p)
        {
            //Validate input values
            if (inputs.FinType != 4) throw new System.ArgumentException("Invalid inputs for Air HTC correlation.");

            double SFin, SFinTot, WSlit, HSlit, VPrimaryTube, VSecondaryTube;
            double NCols, AFace, AMinFree;
            double VAir, VMax, G, Re, J;
            double l, n, o, F1, F2;
            double RhoAir, CpAir, MuAir, KAir, PrAir;

            // The spacing ratio SFin / SFinTot, the tube-spacing ratio and the slit
            // width-to-height ratio Wratio are the main arguments of the fits below.
            SFin = inputs.FinSpacing;
            SFinTot = 2 * inputs.FinThickness + inputs.TubeOD;
            WSlit = inputs.SlitWidth;
            HSlit = inputs.SlitHeight;
            VPrimaryTube = inputs.TubeVerticalSpacing;
            VSecondaryTube = inputs.TubeHorizontalSpacing;
            NCols = inputs.Columns;
            AFace = inputs.FaceArea;
            AMinFree = inputs.MinimumFreeFlowArea;

            RhoAir = inputs.AirDensity;
            CpAir = inputs.AirSpecificHeat;
            MuAir = inputs.AirViscosity;
            KAir = inputs.AirConductivity;
            // Prandtl number is Cp × viscosity / conductivity of the air.
            PrAir = CpAir * MuAir / KAir;

            // Just to simplify things coz this is required w/o any units
            double Wratio = WSlit / HSlit;

            // Exponents l, n and o depend only on geometry and column count. Only n and o are used
            // in the branch taken when the Reynolds number is 700 or more or there are 2 columns
            // or fewer. Only l is used in the other branch.
            l = -0.2555 - 0.0312 / (SFin / SFinTot) - 0.0487 * NCols;
            n = -0.535 + 0.017 * (VPrimaryTube / VSecondaryTube) - 0.0107 * NCols;
            o = 0.2646 + 1.0491 * Wratio * Math.Log(Wratio) - 0.216 * (Math.Pow(Wratio, 3));

            VAir = p;
            // Peak velocity scales the face velocity by face area over minimum free-flow area. For
            // example, face area 1.0, free area 0.5 and p = 2 give VMax = 4; with density 1.2, G =
            // 4.8.
            VMax = AFace * VAir / AMinFree;
            G = RhoAir * VMax;
            Re = G * SFinTot / MuAir;

            // The first fit applies only with more than 2 columns and a Reynolds number below 700.
            // Every other case, including 1 or 2 columns at any Reynolds number, uses the second.
            if (NCols > 2 && Re < 700)
            {
                F1 = 0.9703 - 0.0455 * Math.Sqrt(Re) - 0.4986 * Math.Pow(Math.Log(VPrimaryTube / VSecondaryTube), 2);
                F2 = 0.2405 - 0.003 * Re + 5.5349 * (SFin / SFinTot);
                J = 0.9047 * Math.Pow(Re, l) * Math.Pow((SFin / SFinTot), F1) * Math.Pow((VPrimaryTube / VSecondaryTube), F2) * Math.Pow(Wratio, -0.0305) * Math.Pow(NCols, 0.0782);
            }
            else
            {
                F1 = 0.4115 + 5.5756 * Math.Sqrt(NCols / Re) * Math.Log(NCols / Re) + 24.2028 * Math.Sqrt(NCols / Re);
                F2 = 0.3749 + 0.0046 * Math.Sqrt(Re) * Math.Log(Re) - 0.0433 * Math.Sqrt(Re);
                J = 1.0691 * Math.Pow(Re, n) * Math.Pow((SFin / SFinTot), F1) * Math.Pow(Wratio, o) * Math.Pow(NCols, F2);
            }

            // The j factor divided by Pr^(2/3) gives a Stanton-type number, and multiplying by
            // mass flux G and Cp gives the coefficient.
            double StPr = J / Math.Pow(PrAir, 0.6666666666666666);
            return StPr * G * CpAir;
        }

        /// <summary>
        /// Sets AHTC on every tube segment from the slit-fin correlation. Air properties are taken
        /// at the mean of the segment's air inlet and outlet temperatures, at the air-side pressure
        /// and the humidity in mRHAir[1, 1]. It throws ApplicationException if any result is zero,
        /// negative or NaN. Since UpdateSlitAirHTC accepts only FinType 4, any other fin type
        /// raises ArgumentException here.
        /// </summary>
        private void UpdateAirHTC()
        {
            double air = 0.0;
            double kair = 0.0;
            double muAir = 0.0;
            double airSH = 0.0;


            AirHTCDPInputs correlInputs = new AirHTCDPInputs();


            for (int t = 1; t <= NTubes; t++)
            {
                for (int s = 1; s <= NSegs; s++)
                {
                    // Property temperature is the average of the segment's air inlet and outlet
                    // temperatures.
                    double T_C = 0.5 * (Tubes[t].Segments[s].TAirIn + Tubes[t].Segments[s].TAirOut);
                    double P_kPa = this.mAirSideData.Pressure;
                    double RH_dec = this.mRHAir[1, 1];

                    // Density, specific heat, conductivity and viscosity are filled through the
                    // ref arguments for each segment before being loaded into the shared inputs
                    // object.
                    GetSecondaryFluid_TransTPRH(this.mShellFluid, T_C, P_kPa, RH_dec, ref air, ref airSH, ref kair, ref muAir);

                    //Load secondary fluid proprties into the input class instance
                    correlInputs.AirConductivity = kair;
                    correlInputs.AirDensity = air;
                    correlInputs.AirSpecificHeat = airSH;
                    correlInputs.AirViscosity = muAir;

                    correlInputs.Rows = this.mTFGeometryData.NRows;
                    correlInputs.Columns = this.mTFGeometryData.NColumns;
                    correlInputs.Segments = this.NSegs;
                    correlInputs.TotalTubes = this.mHXData.TotalTubes;

                    correlInputs.TubeOD = this.mTFGeometryData.TubeOD;
                    correlInputs.TubeLength = this.mTFGeometryData.TubeLength;
                    correlInputs.TubeVerticalSpacing = this.mTFGeometryData.TubeVerticalSpacing;
                    correlInputs.TubeHorizontalSpacing = this.mTFGeometryData.TubeHorizontalSpacing;
                    correlInputs.TubeConfiguration = this.mTFGeometryData.Configuration;

                    correlInputs.FinType = this.mFinData.FinType;
                    correlInputs.FinSpacing = this.mFinData.FinSpacing;
                    correlInputs.FinThickness = this.mFinData.FinThickness;
                    correlInputs.FinPatternDepth = this.mFinData.FinPatternDepth;
                    correlInputs.FinProjectedLength = this.mFinData.FinProjectedLength;
                    correlInputs.LouverPitch = this.mFinData.LouverPitch;
                    correlInputs.LouverHeight = this.mFinData.LouverHeight;
                    correlInputs.SlitCount = this.mFinData.SlitCount;
                    correlInputs.SlitHeight = this.mFinData.SlitHeight;
                    correlInputs.SlitWidth = this.mFinData.SlitWidth;
                    correlInputs.WireDiameter = this.mFinData.WireDiameter;

                    correlInputs.FinArea = this.mSecondaryHTArea;
                    correlInputs.FinHeight = this.mFinHeight;
                    correlInputs.TubeArea = this.mAirHTArea;
                    correlInputs.MinimumFreeFlowArea = this.mMinFreeFlowArea;
                    correlInputs.FaceArea = this.mCoilFaceArea;

                    double[,] vAir = new double[this.NTubes + 1, this.NSegs + 1];

                    correlInputs.AirAvgVelocity = this.mAvgAirInletV;
                    vAir[t, s] = Tubes[t].Segments[s].VAir;

                    // The correlation receives the segment's own air velocity, so segments with
                    // different local velocities get different coefficients.
                    Tubes[t].Segments[s].AHTC = 1.0 * UpdateSlitAirHTC(correlInputs, Tubes[t].Segments[s].VAir);

                    //Check airhtc values
                    if ((Tubes[t].Segments[s].AHTC <= 0) || (Double.IsNaN(Tubes[t].Segments[s].AHTC)))
                        throw new ApplicationException(Properties.Resources.ERRMSG_ZERONAN_AIRHTC);
                }
            }
        }

        /// <summary>
        /// Air-side heat transfer coefficient for louvered fins. It throws ArgumentException unless
        /// FinType is 3. Lengths are scaled by 1000 for the fits. Mass flux is density × fin height
        /// × tube length × vAir / minimum free-flow area. A j factor from one of two fits, split at
        /// Reynolds number 1000, becomes j × mass flux × Cp / Pr^(2/3).
        /// </summary>
        private double UpdateLouvAirHTC(AirHTCDPInputs inputs, double vAir)
        {
            //Validate input values
            if (inputs.FinType != 3) throw new System.ArgumentException("Invalid inputs for Air HTC correlation.");

            double Re, Pr, j;
            double l, m, o, p, q, r, s = 0, t;
            double a, b, c, d;
            double kAir, CpAir, MuAir;
            double f, g, h, i, k;
            double NSegs, rhoAir, Ac;

            kAir = inputs.AirConductivity;
            CpAir = inputs.AirSpecificHeat;
            MuAir = inputs.AirViscosity;

            // Louver pitch and height, fin pitch (spacing + thickness), 2 × fin thickness + tube
            // OD, and both tube spacings are multiplied by 1000 before use in the fits.
            f = inputs.LouverPitch * 1000;
            g = inputs.LouverHeight * 1000;
            h = (inputs.FinSpacing + inputs.FinThickness) * 1000;
            i = inputs.TotalTubes;
            j = inputs.Columns;
            k = (2 * inputs.FinThickness + inputs.TubeOD) * 1000;
            r = inputs.TubeHorizontalSpacing * 1000;
            s = inputs.TubeVerticalSpacing * 1000;
            double b2 = inputs.TubeHorizontalSpacing * inputs.Columns;

            // Ac is fin height × tube length, a is the minimum free-flow area, and b is tube area
            // plus fin area. Together with b2, the horizontal spacing times the column count, they
            // form the length scale c = 4 × b2 × 1000 × a / b.
            Ac = inputs.FinHeight * inputs.TubeLength;
            a = inputs.MinimumFreeFlowArea;
            b = inputs.TubeArea + inputs.FinArea;

            //Get other values...
            rhoAir = inputs.AirDensity;
            MuAir = inputs.AirViscosity;
            double vAirL = vAir;

            NSegs = inputs.Segments;


            //Perform calculations...
            c = (4 * b2 * 1000 * a) / b;
            // d scales the air velocity by Ac over the free-flow area, and t = density × d is the
            // mass flux used in the final coefficient.
            d = (Ac * vAirL) / a;
            t = rhoAir * d;

            // Exponents l and m feed the low-Reynolds fit; p and q feed the high-Reynolds fit.
            // Column count enters as j, and o uses its logarithm.
            l = -0.991 - 0.1055 * Math.Pow((r / s), 3.1) * Math.Log(g / f);
            m = 0.08485 * Math.Pow((r / s), -4.4) * Math.Pow(j, -0.68);
            o = -0.17410 * Math.Log(j);
            p = -0.6027 + 0.02593 * Math.Pow((r / c), .52) * Math.Pow(j, -0.5) * Math.Log((g / f));
            q = -0.58655 * Math.Pow((h / c), 2.3) * Math.Pow(r / s, -1.6) * Math.Pow(j, -0.65);

            vAirL = vAir;
            // The Reynolds number uses vAir directly and the length k × 0.001, which undoes the
            // earlier × 1000 scaling.
            Re = rhoAir * vAirL * k * 0.001 / MuAir;
            double LnRe = Math.Log(Re);

            //Go through correlations

            double f1, f2, k1;
            // Below Reynolds number 1000 the first fit is used. At 1000 or above the second
            // applies and uses the extra exponent f2.
            if (Re < 1000)
            {
                f1 = -0.7344 + 2.1059 * Math.Pow(j, .55) / (LnRe - 3.2);
                k1 = (14.3117 * Math.Pow(Re, l) * Math.Pow((h / k), f1) * Math.Pow((g / f), m) * Math.Pow(h / r, o) * Math.Pow(r / s, -1.724));
            }
            else
            {
                f1 = -0.47760 + 0.40774 * Math.Pow(j, 0.7) / (LnRe - 4.4);
                f2 = 0.08140 * (LnRe - 3);
                k1 = 1.1373 * Math.Pow(Re, p) * Math.Pow((h / r), f1) * Math.Pow((g / f), q) * Math.Pow((r / s), f2) * Math.Pow(j, 0.3545);
            }

            Pr = CpAir * MuAir / kAir;
            // The j factor divided by Pr^(2/3), then multiplied by mass flux t and Cp, gives the
            // returned coefficient.
            double colburnJ = k1 / Math.Pow(Pr, 0.6666666666666666);
            return (colburnJ * t * CpAir);
        }

        /// <returns>double</returns>
        protected override double SuccessiveRefrigerantSide()
        {
            // The refrigerant pass is the pressure-based successive march below. It always returns
            // 0.
            return SuccessiveRefrigerantSidePr();
        }


        /// <returns>double</returns>
        [SuppressMessage("Microsoft.Maintainability", "CA1502:AvoidExcessiveComplexity", Justification = "No Action")]
        [SuppressMessage("Microsoft.Maintainability", "CA1506:AvoidExcessiveClassCoupling", Justification = "No Action")]

        private double SuccessiveRefrigerantSidePr()
        {
            // One refrigerant-side pass. Every inlet tube is solved, then every plugged tube, then
            // junctions are resolved in passes. A junction is ready once all tubes feeding it
            // (mJTA = -1) are processed. It then mixes their outlets into one state and gives it
            // to every tube it feeds (mJTA = 1). Neighbour wall data is refreshed before each
            // Energy call, so fin conduction uses the latest wall temperatures. It throws if
            // junctions remain unresolved after the pass limit or a junction has no flow.
            int j;

            bool[] IsPresent;
            bool[] IsLoopDone;
            bool IsLoop;
            double P, h, tubes, tubesIn, M, T;
            bool[] IsProcessed;
            double[] PJunction;
            double[] HJunction;
            double[] MJunction;
            double[] TJunction;

            int Iterations;

            // Per-call flags and junction states are sized for 1-based junction and tube numbers;
            // slot 0 is not used.
            IsPresent = new bool[NJunctions + 1];
            IsLoopDone = new bool[NJunctions + 1];
            IsProcessed = new bool[NTubes + 1];

            PJunction = new double[NJunctions + 1];
            HJunction = new double[NJunctions + 1];
            MJunction = new double[NJunctions + 1];
            TJunction = new double[NJunctions + 1];

            //Set Model to True
            for (int i = 1; i <= NJunctions; i++)
                IsPresent[i] = true;


            // Inlet tubes are solved first, in stream order. Their inlet state is already set
            // elsewhere, so only neighbour data is refreshed before Energy.
            for (int i = 0; i < NInletStreams; i++)
            {
                for (int t = 1; t <= NSegs; t++)
                {
                    for (j = 0; j < NayBur[mInletStreams[i].TubeNumber, t].Count; j++)
                    {
                        // For a same-direction neighbour, record j of this segment takes the
                        // neighbour's segment t wall temperature. Index j means the same neighbour
                        // in every segment, because all of a tube's segment lists follow one
                        // neighbour order.
                        if (((int)Tubes[mInletStreams[i].TubeNumber].Direction == (int)Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Direction))
                        {
                            ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).WallT = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall;
                            // In a segment that changes phase, WallT becomes the length-weighted
                            // mean of the three zone wall temperatures. For example, lengths 0.02,
                            // 0.03, 0.05 with temperatures 280, 285, 290 give 28.65 / 0.1 = 286.5.
                            // The zone values are also copied: in order when Dir is true, and with
                            // zones 1 and 2 or zones 1 and 3 swapped when Dir is false. A TWall3
                            // of 0 is taken to mean only two zones.
                            if (Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].SegmentChangesPhase == true)
                            {
                                ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).WallT = (Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L1 * Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall1 + Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L2 * Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall2 + Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L3 * Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall3) / (Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L1 + Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L2 + Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L3);
                                //add for multiply divided segments
                                if ((((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).Dir == true) && Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall3 != 0)
                                {
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).WallT1 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall1;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).WallT2 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall2;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).WallT3 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall3;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).DivLen1 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L1;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).DivLen2 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L2;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).DivLen3 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L3;
                                }
                                else if ((((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).Dir == true) && Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall3 == 0)
                                {
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).WallT1 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall1;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).WallT2 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall2;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).DivLen1 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L1;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).DivLen2 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L2;
                                }
                                else if ((((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).Dir == false) && Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall3 == 0)
                                {
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).WallT2 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall1;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).WallT1 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall2;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).DivLen2 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L1;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).DivLen1 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L2;
                                }
                                else
                                {
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).WallT3 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall1;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).WallT2 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall2;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).WallT1 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall3;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).DivLen3 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L1;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).DivLen2 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L2;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).DivLen1 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L3;
                                }
                            }
                        }
                        else if (((int)Tubes[mInletStreams[i].TubeNumber].Direction != (int)Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Direction))
                        {
                            ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).WallT = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall;
                            // For an opposite-direction neighbour, the neighbour's segment t data
                            // is written into this tube's mirrored segment NSegs - t + 1, whose
                            // record j was set up to face segment t. For example, with NSegs = 10,
                            // segment 3 data goes into host segment 8.
                            if (Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).NayTube].Segments[t].SegmentChangesPhase == true)
                            {
                                ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).WallT = (Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L1 * Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall1 + Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L2 * Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall2 + Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L3 * Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall3) / (Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L1 + Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L2 + Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L3);
                                //add for mult div segm
                                if ((((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).Dir == true) && Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall3 != 0)
                                {
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).WallT1 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall1;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).WallT2 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall2;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).WallT3 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall3;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).DivLen1 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L1;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).DivLen2 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L2;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).DivLen3 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L3;
                                }
                                else if ((((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).Dir == true) && Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall3 == 0)
                                {
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).WallT1 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall1;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).WallT2 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall2;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).DivLen1 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L1;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).DivLen2 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L2;
                                }
                                else if ((((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).Dir == false) && Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall3 == 0)
                                {
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).WallT2 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall1;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).WallT1 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall2;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).DivLen2 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L1;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).DivLen1 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L2;
                                }
                                else
                                {
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).WallT3 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall1;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).WallT2 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall2;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).WallT1 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].TWall3;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).DivLen3 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L1;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).DivLen2 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L2;
                                    ((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, (NSegs - t + 1)][j]).DivLen1 = Tubes[((ConductionData)NayBur[(int)mInletStreams[i].TubeNumber, t][j]).NayTube].Segments[t].L3;
                                }
                            }

                        }
                    }
                }
                // Energy runs after the neighbour refresh so the tube sees current neighbour
                // walls. The tube is then marked processed, which junction readiness depends on.
                Tubes[(int)mInletStreams[i].TubeNumber].Energy();


                //Set tube present to true;
                IsProcessed[((int)mInletStreams[i].TubeNumber)] = true;
            }

            // Plugged tubes carry no flow through the junctions. They are solved here once per
            // pass so their wall temperatures still change as their neighbours change. They are
            // not marked processed.
            for (j = 1; j <= this.NTubes; j++)
            {
                if (mTubes[j].TubeType == HXTubeEndHeaderType.PluggedUnused)
                {
                    Tubes[j].Energy();
                }
            }


            //Do successive iteration from tubes
            Iterations = 0;

            // Each pass visits the unresolved junctions in index order. A junction that becomes
            // ready because an earlier junction in the same pass processed its feeders is resolved
            // in that same pass. Passes stop when all junctions are done or the count exceeds
            // NJunctions.
            do
            {
                //Check for cancellation
                if ((this.cancelHandle != null) && (this.cancelHandle()))
                    throw new ApplicationException("Execution terminated by the user.");

                Iterations++;



                for (int i = 1; i <= NJunctions; i++)
                {
                    if (!IsLoopDone[i])
                    {
                        for (j = 1; j <= NTubes; j++)
                        {
                            // A junction is not ready while any tube feeding it (mJTA = -1) is
                            // unprocessed. The scan stops at the first such tube.
                            if ((mJTA[i, j] == -1) && !IsProcessed[j])
                            {
                                IsPresent[i] = false;
                                break;
                            }
                        }

                        // IsPresent is set back to true after every check (see below), so a
                        // junction skipped in one pass is tested again in the next.
                        if (IsPresent[i])
                        {
                            h = P = 0.0;
                            tubes = 0.0;
                            tubesIn = 0.0;
                            M = 0.0;
                            T = 0.0;

                            // Feeding tubes add mass-weighted enthalpy and temperature, plain
                            // pressure and mass flow. Each leaving tube adds one to the split
                            // count.
                            for (j = 1; j <= NTubes; j++)
                            {
                                if (mJTA[i, j] == -1)//leaving j
                                {
                                    h += Tubes[j].MassflowRate * Tubes[j].hOut;
                                    M += Tubes[j].MassflowRate;
                                    P += Tubes[j].POut;
                                    T += Tubes[j].MassflowRate * Tubes[j].TOut;
                                    tubes++;
                                }
                                if (mJTA[i, j] == 1)//entering j
                                {
                                    tubesIn++;
                                }
                            }
                            // A junction with no feeding tube, no leaving tube or zero total mass
                            // flow cannot be mixed, and the pass stops with ApplicationException.
                            if ((tubes == 0.0) || (tubesIn == 0.0) || (M == 0.0))
                                throw new ApplicationException("Division by zero in Successive iteration on  Refrigerant side");

                            // Pressure is the plain mean of the feeding outlets. Enthalpy and
                            // temperature are mass-weighted. Mass is split evenly among the
                            // leaving tubes. For example, feeds of 0.01 and 0.03 at enthalpy 400
                            // and 420 give (4 + 12.6) / 0.04 = 415, and with three leaving tubes
                            // each gets 0.04 / 3 ≈ 0.0133.
                            PJunction[i] = P / tubes;
                            HJunction[i] = h / M;
                            MJunction[i] = M / tubesIn;
                            TJunction[i] = T / M;


                            bool debugNoReverseTrack = false;
                            if (debugNoReverseTrack && mJTAProcessed == null)
                                mJTAProcessed = mHXData.GetProcessedJTA(mJTA);

                            if (debugNoReverseTrack)
                            {
                                int numTubesCircuit = mJTAProcessed[i, 0, 0];

                                for (int circuitTubeCount = 1; circuitTubeCount <= numTubesCircuit; circuitTubeCount++)
                                {
                                    int t1 = mJTAProcessed[i, 0, circuitTubeCount];
                                    Tubes[t1].PIn = PJunction[i];
                                    Tubes[t1].hIn = HJunction[i];
                                    Tubes[t1].MassflowRate = MJunction[i];
                                    Tubes[t1].TIn = TJunction[i];
                                    Tubes[t1].Energy();
                                    IsProcessed[t1] = true;
                                }
                            }
                            else
                            {
                                // Every tube leaving this junction gets the mixed state as its
                                // inlet. Its neighbour records are refreshed, then Energy runs and
                                // it is marked processed, which can make later junctions ready.
                                for (j = 1; j <= NTubes; j++)
                                {
                                    if (mJTA[i, j] == 1)
                                    {
                                        Tubes[j].PIn = PJunction[i];
                                        Tubes[j].hIn = HJunction[i];
                                        Tubes[j].MassflowRate = MJunction[i];
                                        Tubes[j].TIn = TJunction[i];

                                        for (int t = 1; t <= NSegs; t++)
                                        {
                                            for (int k = 0; k < NayBur[j, t].Count; k++)
                                            {
                                                // Same-direction neighbours refresh record k of
                                                // segment t from the neighbour's segment t.
                                                // Phase-changing segments get a length-weighted
                                                // WallT and zone copies, ordered by Dir, as for the
                                                // inlet tubes.
                                                if (((int)Tubes[j].Direction == (int)Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Direction))
                                                {
                                                    ((ConductionData)NayBur[(int)j, t][k]).WallT = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall;

                                                    if (Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].SegmentChangesPhase == true)
                                                    {
                                                        ((ConductionData)NayBur[(int)j, t][k]).WallT = (Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L1 * Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall1 + Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L2 * Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall2 + Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L3 * Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall3) / (Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L1 + Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L2 + Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L3);

                                                        if ((((ConductionData)NayBur[(int)j, t][k]).Dir == true) && Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall3 != 0)
                                                        {
                                                            ((ConductionData)NayBur[(int)j, t][k]).WallT1 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall1;
                                                            ((ConductionData)NayBur[(int)j, t][k]).WallT2 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall2;
                                                            ((ConductionData)NayBur[(int)j, t][k]).WallT3 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall3;
                                                            ((ConductionData)NayBur[(int)j, t][k]).DivLen1 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L1;
                                                            ((ConductionData)NayBur[(int)j, t][k]).DivLen2 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L2;
                                                            ((ConductionData)NayBur[(int)j, t][k]).DivLen3 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L3;
                                                        }
                                                        else if ((((ConductionData)NayBur[(int)j, t][k]).Dir == true) && Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall3 == 0)
                                                        {
                                                            ((ConductionData)NayBur[(int)j, t][k]).WallT1 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall1;
                                                            ((ConductionData)NayBur[(int)j, t][k]).WallT2 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall2;
                                                            ((ConductionData)NayBur[(int)j, t][k]).DivLen1 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L1;
                                                            ((ConductionData)NayBur[(int)j, t][k]).DivLen2 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L2;
                                                        }
                                                        else if ((((ConductionData)NayBur[(int)j, t][k]).Dir == false) && Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall3 == 0)
                                                        {
                                                            ((ConductionData)NayBur[(int)j, t][k]).WallT2 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall1;
                                                            ((ConductionData)NayBur[(int)j, t][k]).WallT1 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall2;
                                                            ((ConductionData)NayBur[(int)j, t][k]).DivLen2 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L1;
                                                            ((ConductionData)NayBur[(int)j, t][k]).DivLen1 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L2;
                                                        }
                                                        else
                                                        {
                                                            ((ConductionData)NayBur[(int)j, t][k]).WallT3 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall1;
                                                            ((ConductionData)NayBur[(int)j, t][k]).WallT2 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall2;
                                                            ((ConductionData)NayBur[(int)j, t][k]).WallT1 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall3;
                                                            ((ConductionData)NayBur[(int)j, t][k]).DivLen3 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L1;
                                                            ((ConductionData)NayBur[(int)j, t][k]).DivLen2 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L2;
                                                            ((ConductionData)NayBur[(int)j, t][k]).DivLen1 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L3;
                                                        }

                                                    }

                                                }
                                                else if (((int)Tubes[j].Direction != (int)Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Direction))
                                                {
                                                    ((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).WallT = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall;

                                                    // Opposite-direction neighbours write segment t data
                                                    // into this tube's mirrored segment NSegs - t + 1,
                                                    // which faces neighbour segment t.
                                                    if (Tubes[((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).NayTube].Segments[t].SegmentChangesPhase == true)
                                                    {
                                                        ((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).WallT = (Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L1 * Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall1 + Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L2 * Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall2 + Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L3 * Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall3) / (Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L1 + Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L2 + Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L3);

                                                        if ((((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).Dir == true) && Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall3 != 0)
                                                        {
                                                            ((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).WallT1 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall1;
                                                            ((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).WallT2 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall2;
                                                            ((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).WallT3 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall3;
                                                            ((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).DivLen1 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L1;
                                                            ((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).DivLen2 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L2;
                                                            ((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).DivLen3 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L3;
                                                        }
                                                        else if ((((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).Dir == true) && Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall3 == 0)
                                                        {
                                                            ((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).WallT1 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall1;
                                                            ((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).WallT2 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall2;
                                                            ((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).DivLen1 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L1;
                                                            ((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).DivLen2 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L2;
                                                        }
                                                        else if ((((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).Dir == false) && Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall3 == 0)
                                                        {
                                                            ((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).WallT2 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall1;
                                                            ((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).WallT1 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall2;
                                                            ((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).DivLen2 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L1;
                                                            ((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).DivLen1 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L2;
                                                        }
                                                        else
                                                        {
                                                            ((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).WallT3 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall1;
                                                            ((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).WallT2 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall2;
                                                            ((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).WallT1 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].TWall3;
                                                            ((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).DivLen3 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L1;
                                                            ((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).DivLen2 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L2;
                                                            ((ConductionData)NayBur[(int)j, (NSegs - t + 1)][k]).DivLen1 = Tubes[((ConductionData)NayBur[(int)j, t][k]).NayTube].Segments[t].L3;
                                                        }

                                                    }
                                                }
                                            }
                                        }

                                        // Marking the tube processed here lets the readiness test
                                        // treat it as a finished feeder for any junction it flows
                                        // into.
                                        Tubes[j].Energy();
                                        IsProcessed[j] = true;
                                    }


                                }
                            }



                            IsLoopDone[i] = true;
                        }
                        // The flag is reset whether or not the junction was resolved, so the next
                        // pass tests it again from scratch.
                        IsPresent[i] = true;
                    }
                }

                // The pass loop continues only while some junction is still unresolved.
                IsLoop = true;
                for (int i = 1; i <= NJunctions; i++)
                {
                    if (!IsLoopDone[i])
                    {
                        IsLoop = false;
                        break;
                    }
                }

            } while (!IsLoop && Iterations <= NJunctions);

            //Clear prior to exit
            IsPresent = null;
            IsLoopDone = null;
            IsProcessed = null;

            PJunction = null;
            HJunction = null;
            MJunction = null;
            TJunction = null;


            // Once more than NJunctions passes have run, the method throws. A layout with no
            // junctions never throws here.
            if ((Iterations > NJunctions) && (NJunctions != 0))
            {
                throw new ApplicationException("Iteration limit exceeded in Successive Refrigerant Iteration");
            }



            // The value carries no information. Progress is measured through the wall temperatures
            // that the caller sums before and after this pass.
            return 0;
        }
    }
}
