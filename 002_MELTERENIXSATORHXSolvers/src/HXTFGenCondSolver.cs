/*
 * Sets up and updates a tube-fin heat exchanger model built from tubes that are each split into
 * segments. SetCoilInputs copies the geometry, air, correlation and other input data into solver
 * fields, and CreateHX uses those fields to build the 1-based tube list and give every tube its
 * segment inputs. ValidateJTA checks the junction-by-tube array mJTA, sets each tube's flow
 * direction and assigns its row and column, which CalculateBendRadius, InitializeAirSide and
 * SuccessiveAirSide all read. CalculateDimensions fills the area and air-flow fields that
 * CalculateAirHTCDP passes to the correlations, and CalculateAirHTCDP also needs the segment
 * velocities written by InitializeAirSide. UpdateInletBC and UpdateOutletBC set tube boundary
 * pressures and enthalpies, and SuccessiveAirSide passes each column's leaving air into the next
 * column and returns a normalized change.
 */
#region Using directives

using System;
using System.Collections;
using System.Diagnostics;

using MELTEREN.Units;
using MELTEREN.Fluids;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.IXSATOR.Common;
using MELTEREN.IXSATOR.HXSolvers.Properties;

#endregion

namespace MELTEREN.IXSATOR.HXSolvers
{
    // TFGenCondSolver - Concrete implementation of the HXTFSolver for tube fin heat exchangers
    public class HXTFGenCondSolver : HXSolver
    {
        #region Members
        protected ArrayList[,] NayBur;
        protected ArrayList[,] AirNayBur;   
        /// <summary>
        /// Set in AssignGeometryData; CreateHX, CalculateDimensions, CalculateAirHTCDP,
        /// CalculateBendRadius and SuccessiveAirSide read it, so SetCoilInputs has to run before
        /// any of them.
        /// </summary>
        protected HXTubeFinGeometryData mTFGeometryData;        // Structure holding the tube-fin geometry data
        protected int mGenSolInnerLoopMax = 10;
        protected int mGenSolOuterLoopMax = 20;
        protected double mGenSolNRTolerance = 0.0001;
        protected double mGenSolDPBase1 = 10.0;
        protected double mGenSolDPBase2 = 20.0;
        #endregion

        #region Constructor
        public HXTFGenCondSolver()
        {
            // Base class constructor does the initialization work
        }
        #endregion

        #region Initialization
        // CreateHX - Create the HX map - The HX map is a collection of HXTube objects
        // Each HXTube object contain a collection of segment objects
        // This method assumes that the tube fin data have been correctly initialized
        protected override void CreateHX()
        {
            // Need to check if we have more tubes than the size of the array
            int totalTubes = mHXData.TubeFinGeometryData.NRows * mHXData.TubeFinGeometryData.NColumns;
            // The tube list is rebuilt only when it is missing or its size no longer matches
            // NRows*NColumns. In that case it is created with mTotalTubes entries.
            if ((mTubes == null) || (Tubes.Count != totalTubes))
            {
                mTubes = new TubeList(mTotalTubes);
            }

            // Create and initialize the tube segment list
            HXTubeSegmentInputData hxTubeSeg = new HXTubeSegmentInputData();
            // One input object is filled once with the property objects, correlations,
            // resistances, tube dimensions, fluids and critical constants shared by every tube;
            // the loop below gives each tube the result of its Clone() rather than this object
            // itself.
            hxTubeSeg.AirProperties = mDryAirProps;
            hxTubeSeg.RefrigerantProperties = mBriterioProps;
            hxTubeSeg.Correlations = mCorrelations;
            hxTubeSeg.FinContactResistance = mFinData.ContactResistance;
            hxTubeSeg.FoulingResistance = mHXData.MaterialData.FoulingResistance;
            hxTubeSeg.TubeID = mTFGeometryData.TubeID;
            hxTubeSeg.TubeOD = mTFGeometryData.TubeOD;
            hxTubeSeg.TubeThermalConductivity = (double)mHXData.MaterialData.TubeThermalConductivity;
            hxTubeSeg.TubeLength = mTFGeometryData.TubeLength;
            hxTubeSeg.PropertyLibraryName = (LibraryName)mHXData.ApplicationData.PropertyLibraryType;
            hxTubeSeg.FinThermalConductivity = (double)mHXData.MaterialData.FinThermalConductivity;            
            hxTubeSeg.Refrigerant = mTubeFluid;
            hxTubeSeg.SecondaryFluid = mShellFluid;
            // The critical density, pressure and temperature are looked up once here from
            // mBriterioProps for mTubeFluid, so all tubes get the same three values without one
            // property call per tube.
            hxTubeSeg.rhoCrit = mBriterioProps.rhoc(mTubeFluid);        // critical density
            hxTubeSeg.PCrit = mBriterioProps.Pc(mTubeFluid);            // critical pressure
            hxTubeSeg.TCrit = mBriterioProps.Tc(mTubeFluid);            // critical temperature

            HXGTFTube tempTube = null;
            // Tubes is indexed from 1, so the loop fills slots 1 to mTotalTubes and each tube's
            // Index equals its slot; every other loop over tubes in this class also starts at 1.
            for (int i = 1; i <= mTotalTubes; i++)
            {
                IHXTFSegmentInputData seg = (IHXTFSegmentInputData) hxTubeSeg.Clone();
                tempTube = new HXGTFTube();
                Tubes[i] = tempTube;
                Tubes[i].Index = i;
                // The tube is sized to NSegments segments of SegmentType before SetTFTubeInputs
                // hands it the cloned inputs, and it shares the solver's TraceDetails switch so
                // its tracing follows the solver's setting.
                Tubes[i].Initialize(mHXData.TubeFinGeometryData.NSegments, SegmentType);
                tempTube.SetTFTubeInputs(seg);

                // Debug mode
                tempTube.TraceDetails = TraceDetails;

                // Temporarily set, then override
                tempTube.TubeType = mHXData.TubeConnections.GetTubeType(i);
                // A plugged, unused tube gets a fixed InScreen direction and is made inactive.
                // ValidateJTA marks such tubes as already checked, and TrackTubeDirection counts
                // each one as directed, so neither scan waits on them.
                if (tempTube.TubeType == HXTubeEndHeaderType.PluggedUnused)
                {
                    tempTube.Direction = HXTubeDirection.InScreen;
                    tempTube.IsActive = false;              //  no capillaries yet
                }
            }
        }
        #endregion

        #region Setup
        // SetCoilInputs - ibput the complete geometry of the coil    
        public override void SetCoilInputs(IHXData inputs)
        {
            // Destroy old data
            mInputsAssigned = false;

            // mInputsAssigned is cleared first and set again only after all assignment steps succeed. If any
            // step throws, the solver stays marked as not set up.
            mHXData = (HXData) inputs;
            // The geometry must be assigned first. The later steps read mTFGeometryData and mTotalTubes,
            // which are set here.
            AssignGeometryData(mHXData);

            // Set the library path - exception thown on failure
            if (!AssignLibraryPaths(mHXData))
            {
                // The message carries both the property library path and its data path as read
                // from mHXData.LibraryPaths.
                throw new ApplicationException("Failed to initialize BRITERIOProps with paths : "
                    + mHXData.LibraryPaths.PropertyLibraryPath + "\n Data Path = " + mHXData.LibraryPaths.PropertyLibraryDataPath);
            }

            // AssignAirSideData sizes its arrays from mTFGeometryData, so it only works after
            // AssignGeometryData above has run.
            AssignFinData(mHXData);
            AssignAirSideData(mHXData);

            // Initialize the correlations - exception thrown on failure
            if (!AssignHTCDPVFData(mHXData))
            {
                // ErrorMessage is appended on its own line so that the text left by the
                // correlation setup reaches the caller with the exception.
                throw new ApplicationException("Error initializing correlations." + Environment.NewLine + ErrorMessage);
            }

            AssignMaterialData(mHXData);
            AssignStreams(mHXData);
            mInputsAssigned = true;
        }

        // AssignGeometryData - Extract the tube fin geometry data into local members
        protected override void AssignGeometryData(HXData hxData)
        {
            // The solver keeps the object returned by Clone() rather than the caller's geometry
            // instance; the spacings below are then copied into their own fields for the
            // computational methods.
            mTFGeometryData = (HXTubeFinGeometryData)hxData.TubeFinGeometryData.Clone();
            mTotalTubes = hxData.TotalTubes;

            mTubeVerticalSpacing = mTFGeometryData.TubeVerticalSpacing;
            mTubeHorizontalSpacing = mTFGeometryData.TubeHorizontalSpacing;
            // mJTA is read as mJTA[junction, tube]; ValidateJTA, TrackTubeDirection and
            // CalculateBendRadius all take the -1 entries as the side feeding a junction and the 1
            // entries as the side it feeds.
            mJTA = hxData.JTA;
        }

        // AssignAirSideData - Extract the input air side data for initialization
        protected override void AssignAirSideData(HXData hxData)
        {
            mAirSideData = hxData.AirSideData;

            // Arrays to hold the air side data
            int totalTubes = mTFGeometryData.NRows * mTFGeometryData.NColumns;
            // Each array has one extra row and column so that indices can start at 1. The first
            // dimension is sized for every tube, but CalculateDimensions and InitializeAirSide
            // read only rows 1 to NRows, as the air entering the first column.
            mVAir = new double[totalTubes + 1, mTFGeometryData.NSegments + 1];
            mTAir = new double[totalTubes + 1, mTFGeometryData.NSegments + 1];
            mRHAir = new double[totalTubes + 1, mTFGeometryData.NSegments + 1];

            // The air-side data object fills the three arrays in place; InitializeAirSide later
            // passes the moisture array to the property call as relative humidity.
            hxData.AirSideData.GetAirTemperature(mTAir);
            hxData.AirSideData.GetAirVelocity(mVAir);
            hxData.AirSideData.GetAirMoisture(mRHAir);
        }
        #endregion

        #region Computational methods

        // CalculateBendRadius - Evaluate the bend radius for pressure drop calculations
        protected override void CalculateBendRadius()
        {
            int rownum, rownum2, colnum, colnum2;
            double xone = 0.0, yone = 0.0, xtwo = 0.0, ytwo = 0.0;
            bool calcbenddp;

            // Bend pressure drop is switched on for all tubes when any one of RLFactor, RTPFactor
            // or RVFactor is nonzero; only when all three are exactly 0.0 do the tubes skip it.
            if (mHXData.BendDPData.RLFactor == 0.0 && mHXData.BendDPData.RTPFactor == 0.0 && mHXData.BendDPData.RVFactor == 0.0)
                calcbenddp = false;
            else
                calcbenddp = true;

            // Row and Col read below are assigned near the end of ValidateJTA, so that method has
            // to have run before this one for the coordinates to mean anything.
            for (int i = 1; i <= NTubes; i++)        
                Tubes[i].ShouldCalculateBendDP = calcbenddp; 

            // xone, yone, xtwo and ytwo are declared outside this loop, so a junction with an
            // empty side would reuse the previous junction's coordinates; ValidateJTA rejects such
            // junctions, requiring at least one -1 and one 1 tube each.
            for (int j = 1; j <= NJunctions; j++)
            {
                for (int i = 1; i <= NTubes; i++)	
                {
                    // In mJTA, -1 marks a tube as the feeding side of junction j, and 1 marks it as
                    // the receiving side. The bend radius is half the distance between the two
                    // tube centres. If several tubes share a side of the junction, the last one
                    // scanned sets the coordinates.
                    if (mJTA[j,i] == -1)
                    {
                        rownum = Tubes[i].Row;
                        colnum = Tubes[i].Col;
                        // x grows by one horizontal spacing per column with column 1 at 0; column
                        // 3 with mTubeHorizontalSpacing = 22 gives x = 44.
                        xone = ((double) colnum - 1) * mTubeHorizontalSpacing;

                        switch(mTFGeometryData.Configuration)
                        {
                            case (int)TubeConfiguration.Inline:
                                // y is measured from the bottom row, so row 1 is at the top.
                                // Example: NRows = 4, row 1, mTubeVerticalSpacing = 25 gives y = 75.
                                yone = ((double) NRows - rownum) * mTubeVerticalSpacing;
                                break;
                            case (int)TubeConfiguration.StaggeredConvergent:	
                            case (int)TubeConfiguration.StaggeredConvergentAlternatingRows:	
                                // In the convergent staggered layouts even columns sit half a
                                // vertical spacing lower. Example: NRows = 4, row 1, column 2,
                                // spacing 25 gives y = (4 - 1 - 0.5) * 25 = 62.5, against 75 for
                                // row 1 of column 1.
                                if ((Tubes[i].Col) % 2 == 0) 
                                    yone = ((double) NRows - rownum - 0.5) * mTubeVerticalSpacing;
                                else
                                    yone = ((double) NRows - rownum) * mTubeVerticalSpacing;
                                break;
                            // The divergent layout shifts even columns half a spacing up instead:
                            // NRows = 4, row 1, column 2, spacing 25 gives y = (4 - 1 + 0.5) * 25
                            // = 87.5.
                            case (int)TubeConfiguration.StaggeredDivergent:  // Jins Scheme 2
                                if ((Tubes[i].Col) % 2 == 0) 	
                                    yone = ((double) NRows - rownum + 0.5) * mTubeVerticalSpacing;
                                else
                                    yone = ((double) NRows - rownum) * mTubeVerticalSpacing;
                                break;
                            // A configuration with no case here leaves yone at its previous value,
                            // which is 0.0 on the first junction.
                            default:
                                break;
                        }
                    }

                    // The receiving tube's coordinates use the same formulas as the feeding tube
                    // above, so both ends of a bend are placed on one grid and their distance is
                    // consistent across layouts.
                    if (mJTA[j,i] == 1)
                    {
                        rownum2 = Tubes[i].Row;
                        colnum2 = Tubes[i].Col;
                        xtwo = ((double) colnum2 - 1) * mTubeHorizontalSpacing;

                        switch(mTFGeometryData.Configuration)
                        {
                            case (int)TubeConfiguration.Inline:
                                ytwo = ((double) NRows - rownum2) * mTubeVerticalSpacing;
                                break;
                            case (int)TubeConfiguration.StaggeredConvergent:	
                            case (int)TubeConfiguration.StaggeredConvergentAlternatingRows:	
                                if ((Tubes[i].Col) % 2 == 0) 	
                                    ytwo = ((double) NRows - rownum2 - 0.5) * mTubeVerticalSpacing;
                                else
                                    ytwo = ((double) NRows - rownum2) * mTubeVerticalSpacing;
                                break;
                            case (int)TubeConfiguration.StaggeredDivergent:  // Jins Scheme 2
                                if ((Tubes[i].Col) % 2 == 0) 	
                                    ytwo = ((double) NRows - rownum2 + 0.5) * mTubeVerticalSpacing;
                                else
                                    ytwo = ((double) NRows - rownum2) * mTubeVerticalSpacing;
                                break;
                            default:
                                break;
                        }
                    }
                }

                for (int i = 1; i <= NTubes; i++)
                {
                    // Only the feeding tube of each junction stores the bend radius. Example: two
                    // tubes mTubeHorizontalSpacing = 22 apart horizontally and at the same y give 11.
                    if (mJTA[j,i] == -1) 
                        Tubes[i].BendRadius = 0.5 * Math.Sqrt(Math.Pow(xone-xtwo, 2.0) + 
                            Math.Pow(yone-ytwo, 2.0)); 
                }
            }

            // Each tube that carries an outlet stream gets a radius of 0.0, written after the
            // junction loop so nothing above can overwrite it. mOutletStreams is indexed from 0,
            // while Tubes is indexed by tube number.
            for (int i = 0; i < NOutletStreams; i++)
                Tubes[mOutletStreams[i].TubeNumber].BendRadius = 0.0;
        }

        // CalculateAirHTCDP - Evaluate the air heat transfer coefficient and the pressure drop
        protected override void CalculateAirHTCDP()
        {
            double airdensity = 0.0;
            double airspecificvolume = 0.0;
            double airconductivity = 0.0;
            double airspecificheat = 0.0;
            double airviscosity = 0.0;
            int i;
            int j;

            double[,] Nu;            
            double[,] vAirAvg;        
            double[,] MdotAir;
            int airIterations = 0;

            AirHTCDPInputs inp = new AirHTCDPInputs();
            // calculate for air
            double tdb = mTAir[1,1];
            double atmpressure = mAirSideData.Pressure;
            double phi = mRHAir[1,1];
            GetSecondaryFluid_TransTPRH(mShellFluid, tdb, atmpressure, phi, ref airdensity, ref airspecificheat, ref airconductivity, ref airviscosity);

            inp.AirConductivity = airconductivity;
            inp.AirDensity = airdensity;
            inp.AirSpecificHeat = airspecificheat;
            inp.AirViscosity = airviscosity;
            inp.Rows = mTFGeometryData.NRows;
            inp.Columns = mTFGeometryData.NColumns;
            inp.Segments = NSegs;
            inp.TotalTubes = mHXData.TotalTubes;
            inp.TubeOD = mTFGeometryData.TubeOD;
            inp.TubeLength = mTFGeometryData.TubeLength;
            inp.TubeVerticalSpacing = mTFGeometryData.TubeVerticalSpacing;
            inp.TubeHorizontalSpacing = mTFGeometryData.TubeHorizontalSpacing;
            inp.TubeConfiguration = mTFGeometryData.Configuration;
            inp.FinType = mFinData.FinType;
            inp.FinSpacing = mFinData.FinSpacing;
            inp.FinThickness = mFinData.FinThickness;
            inp.FinPatternDepth = mFinData.FinPatternDepth;
            inp.FinProjectedLength = mFinData.FinProjectedLength;
            inp.LouverPitch = mFinData.LouverPitch;
            inp.LouverHeight = mFinData.LouverHeight;
            inp.SlitCount = mFinData.SlitCount;
            inp.SlitHeight = mFinData.SlitHeight;
            inp.SlitWidth = mFinData.SlitWidth;
            inp.WireDiameter = mFinData.WireDiameter;
            // mSecondaryHTArea, mFinHeight, mAirHTArea, mMinFreeFlowArea, mCoilFaceArea and
            // mAvgAirInletV below are filled by CalculateDimensions, so that method must run
            // before this one or the correlations receive zeros or stale values.
            inp.FinArea = mSecondaryHTArea;
            inp.FinHeight = mFinHeight;
            inp.TubeArea = mAirHTArea;
            inp.MinimumFreeFlowArea = mMinFreeFlowArea;
            inp.FaceArea = mCoilFaceArea;

            // The result arrays are sized NTubes + 1 by NSegs + 1 so the correlations can index
            // tubes and segments from 1, as the copy loop at the end of this method does.
            Nu = new double[NTubes + 1, NSegs + 1];
            vAirAvg = new double[NTubes + 1, NSegs + 1];
            MdotAir = new double[NTubes + 1, NSegs + 1];

            inp.AirAvgVelocity = mAvgAirInletV;
            inp.TubeIDs = mTFGeometryData.TubeIDs;
            inp.TubeODs = mTFGeometryData.TubeODs;

            // Each segment's VAir is the velocity InitializeAirSide assigned, which for staggered
            // layouts is the mean of two inlet rows, so this method expects InitializeAirSide to
            // have run first.
            for (i = 1; i <= NTubes; i++) // we want the tb to act like a heat exchanger so that
                for (j = 1; j <= NSegs; j++)  
                    vAirAvg[i,j] = Tubes[i].Segments[j].VAir;

            // Can move outside - pressure drop is constant
            mAirADP = mCorrelations.GetAirDP(inp, vAirAvg);
            mCorrelations.GetAirHTC(inp, vAirAvg, Nu);

            // Only the value for tube 1, segment 1 is checked; a zero, negative or NaN value there
            // stops the method with the resource message before fin efficiency is computed from
            // the array.
            if (Nu[1, 1] <= 0 || double.IsNaN(Nu[1, 1]))
            {
                throw new ApplicationException(Resources.ERRMSG_ZERONAN_AIRHTC);
            }

            // Feed into fin efficiency
            FinEfficiencyInputs finffinp = new FinEfficiencyInputs();
            // The fin-efficiency inputs repeat the geometry and fin data and add the
            // conductivities from mMaterialData and the air-side and fin areas from
            // CalculateDimensions.
            finffinp.FinCollarType = mFinData.CollarType;
            finffinp.FinHasHoles = mFinData.HasHoles;
            finffinp.Columns = mTFGeometryData.NColumns;
            finffinp.FinPatternDepth = mFinData.FinPatternDepth;
            finffinp.FinProjectedLength = mFinData.FinProjectedLength;
            finffinp.FinSpacing = mFinData.FinSpacing;
            finffinp.FinThickness = mFinData.FinThickness;
            finffinp.FinType = mFinData.FinType;
            finffinp.Refrigerant = (int)mTubeFluid;
            finffinp.Rows = mTFGeometryData.NRows;
            finffinp.TubeConfiguration = mTFGeometryData.Configuration;
            finffinp.TubeHorizontalSpacing = mTFGeometryData.TubeHorizontalSpacing;
            finffinp.TubeID = mTFGeometryData.TubeID;
            finffinp.TubeLength = mTFGeometryData.TubeLength;
            finffinp.TubeOD = mTFGeometryData.TubeOD;
            finffinp.TubeVerticalSpacing = mTFGeometryData.TubeVerticalSpacing;
            finffinp.HXType = 0;
            finffinp.FinThermalConductivity = mMaterialData.FinThermalConductivity;
            finffinp.TubeThermalConductivity = mMaterialData.TubeThermalConductivity;
            finffinp.TubeArea = mAirHTArea;
            finffinp.FinArea = mSecondaryHTArea;
            finffinp.Segments = NSegs;

            // The fin-efficiency correlation is initialized from mFinData on every call, before
            // GetFinEfficiency; a false return throws before any segment is changed.
            if (!mCorrelations.InitializeFinEfficiency(mFinData))
            {
                throw new ApplicationException("Failed to initialize fin efficiency correlation");
            }

            double[,] finefficiency = new double[NTubes + 1, NSegs + 1];
            // GetFinEfficiency reads the Nu array that GetAirHTC filled above, so the order of
            // these two correlation calls matters.
            mCorrelations.GetFinEfficiency(finffinp, Nu, finefficiency);

            // Each segment receives its own fin efficiency in FinEffectiveness and its own Nu
            // entry in AHTC; no other segment field changes in this method.
            for (i = 1; i <= NTubes; i++)
            {
                for (j = 1; j <= NSegs; j++)
                {												   
                    Tubes[i].Segments[j].FinEffectiveness = finefficiency[i,j];
                    Tubes[i].Segments[j].AHTC = Nu[i,j];
                }
            }

            return;
        }

        // CalculateDimensions - Evaluate the basic dimensions used in heat transfer and pressure drop calculations
        protected override void CalculateDimensions()
        {
            double finareasector = 0.0;	
            double sectorareatotal;	
            double height;
            double IntAreaTube;
            double a,b;
            int i,j;
            double taireq;
            double intermediate;
            double Ax_temp;

            // Tube sizes may differ tube by tube, so the mean inner and outer diameters and the
            // mean outer cross-section (pi / 4 * OD^2) are built by adding each tube's share
            // divided by NTubes. Example: two tubes of OD 10 and 12 give avgtubeOD = 5 + 6 = 11.
            double avgtubeID = 0.0;
            for (int count = 1; count <= NTubes; count++)
                avgtubeID += (mHXData.TubeFinGeometryData.TubeIDs[count] / NTubes);

            double avgtubeOD = 0.0;
            for (int count = 1; count <= NTubes; count++)
                avgtubeOD += (mHXData.TubeFinGeometryData.TubeODs[count] / NTubes);

            double avgtubecrosssection = 0.0;
            for (int count = 1; count <= NTubes; count++)
                avgtubecrosssection += ((0.25 * Math.PI * Math.Pow(mHXData.TubeFinGeometryData.TubeODs[count], 2.0)) / NTubes);

            // tubeareaaxial is the outer surface of one tube of mean diameter over its full
            // length; it serves later as the reference area for the fin ratio.
            double llength = mTFGeometryData.TubeLength;
            double tubeareaaxial = Math.PI * avgtubeOD * llength;

            double fpd = mFinData.FinSpacing;
            double ftk = mFinData.FinThickness;
            double temp = fpd + ftk;
            // Integer truncation counts only whole fins along the tube: L = 500 with a fin pitch
            // (spacing plus thickness) of 2 gives 250 fins.
            int NumberOfFins = (int)(llength / temp);
            // The bare tube area is the mean outer circumference times the length not covered by
            // fin roots, for all tubes. Continuing the example with OD 10 and thickness 0.2: 250 *
            // 0.2 = 50 is covered, so each tube adds pi * 10 * 450.
            mAirHTArea = Math.PI * avgtubeOD * (llength - (float)NumberOfFins * ftk) * (float)NTubes;

            // The fin block is NCols horizontal spacings deep and NRows vertical spacings high;
            // its product with the tube length is what gets stored in mCoilVolume.
            mFinDepth = (float)NCols * mTubeHorizontalSpacing;
            mFinHeight = (float)NRows * mTubeVerticalSpacing;
            double facearea = mFinDepth * mFinHeight * llength;

            // segmentlength is the frontal area in front of one row and one segment, not a length:
            // spacing 25, L = 500 and 10 segments give 1250. Multiplying it by a velocity below
            // gives a volume flow.
            double segmentlength = mTFGeometryData.TubeVerticalSpacing * llength / NSegs;

            double throughflowarea = 0.0;
            mCoilVolume = facearea;
            // The face area is tube length times NRows vertical spacings, so it equals mFinHeight
            // * L.
            mCoilFaceArea = llength * NRows *  mTFGeometryData.TubeVerticalSpacing;

            // Each tube's wall: tube length times mean-ID circumference times wall thickness.
            mTubeMatlVolume = 0;
            for (int count = 1; count <= NTubes; count++)
                mTubeMatlVolume += (llength * avgtubeID * Math.PI * 0.5 * (mTFGeometryData.TubeODs[count] - mTFGeometryData.TubeIDs[count]));

            // Fin metal fills thickness / (thickness + spacing) of the block: thickness 0.2 and
            // spacing 1.8 give 0.1 of L * mFinHeight * mFinDepth.
            mFinMatlVolume = mFinData.FinThickness * (1 / (mFinData.FinThickness + mFinData.FinSpacing)) * mTFGeometryData.TubeLength * mFinHeight * mFinDepth;

            double newdiameter = avgtubeOD;
            double finthickness = mFinData.FinThickness;
            double tubewidth = mTFGeometryData.TubeLength;
            double pitch = mFinHeight;

            // Both gap terms subtract the fin blockage (Sv - D) * t * N / L from an open width.
            // specificheightdiff starts from the diagonal to a neighbour half a vertical spacing
            // away; specificheightB is half the vertical gap between tubes in one column.
            double specificheightdiff = Math.Sqrt(Math.Pow(mTubeVerticalSpacing / 2.0, 2.0) + (mTubeHorizontalSpacing * mTubeHorizontalSpacing)) - newdiameter - ((mTubeVerticalSpacing - newdiameter) * finthickness * NumberOfFins / tubewidth);
            double specificheightB = (mTubeVerticalSpacing - newdiameter - (((mTubeVerticalSpacing - newdiameter) * finthickness * NumberOfFins / tubewidth)))/2.0;
            // specificheight is twice the narrower of the two candidate gaps, so the staggered
            // free flow area below uses whichever passage is the tighter one.
            double specificheight =  2.0 * specificheightB < 2.0 * specificheightdiff ? 2.0 * specificheightB : 2.0 * specificheightdiff;

            double specificheight2 = (mTubeVerticalSpacing - newdiameter - ((mTubeVerticalSpacing - newdiameter) * finthickness * NumberOfFins / tubewidth));
            // Since pitch = NRows * Sv, pitch / Sv equals NRows. Inline banks get NRows gaps of
            // specificheight2 across length L; staggered banks get NRows - 1 throats of
            // specificheight plus one of specificheight2, so NRows = 4 gives (3 * specificheight +
            // specificheight2) * L.
            if (mTFGeometryData.Configuration == (int)TubeConfiguration.Inline)
                mMinFreeFlowArea = specificheight2 * tubewidth * pitch / mTubeVerticalSpacing;
            else
                mMinFreeFlowArea = (((pitch / mTubeVerticalSpacing) - 1) * specificheight + specificheight2) * tubewidth;

            double massflow = 0.0;
            double massveldummy = 0.0;
            double masstempdummy = 0.0;
            double massrelhumdummy = 0.0;

            // Only rows 1 to NRows, the air entering the first column, are summed. The three
            // property sums become plain means, while massflow adds frontal area times velocity
            // and so is a volume flow.
            for (i = 1; i <= NRows; i++)
            {
                for (j = 1; j <= NSegs; j++)
                {
                    massveldummy += mVAir[i, j];
                    masstempdummy += mTAir[i, j];
                    massrelhumdummy += mRHAir[i, j];

                    massflow += segmentlength * mVAir[i, j];
                }
            }

            // The means are not flow-weighted: velocities 1, 2, 3 and 2 over two rows of two
            // segments average 8 / 4 = 2.
            double inttotal = (NRows * NSegs);
            mAvgAirInletV = massveldummy / inttotal;               // Average air velocity
            mAvgAirInletTemperature = masstempdummy / inttotal;              // Average air temperature
            mAvgAirInletRH = massrelhumdummy / inttotal;            // Average air relative humidity.

            mAirVolumeFlowRate = massflow;                              // Actual mass flow rate of air.

            // For humid air the volume flow is rescaled by the density at the mean inlet
            // temperature and humidity and a fixed pressure, over a fixed reference density; for
            // any other shell fluid the standard flow equals the actual flow.
            if (mShellFluid == Refrigerant.HumidAir)
            {	
                double rholocal;
                rholocal = mDryAirProps.rho_TPRH(mAvgAirInletTemperature, 101325.0 , mAvgAirInletRH, UnitSystem.SI);  
                mAirStdVolumeFlowRate = mAirVolumeFlowRate * rholocal / 1.19409;           // Mass flux of air at standard conditions.
            }
            else
                mAirStdVolumeFlowRate = mAirVolumeFlowRate;                                // Mass flux of air at standard conditions.

            double extubeOD, finheight, avgfinspacing, tubelen, length1, length2, length3, tempdist;
            double exheight, tubecrosssectionarea, exheightavg, num1inp, dum;

            // The two mARI410 areas are computed only for flat plate fins; every other fin type
            // sets both to 0.0 in the else branch.
            if (mFinData.FinType == (int)FinType.FlatPlateFins)
            {
                extubeOD = avgtubeOD;
                finheight = mFinData.FinThickness;
                tubelen = mTFGeometryData.TubeLength;
                // length1 counts tube positions as NColumns * NRows, length3 and tempdist are the
                // coil height and depth, and num1inp is the non-integer number of fin pitches
                // along the tube.
                length1 = mTFGeometryData.NColumns * mTFGeometryData.NRows;
                Ax_temp = length1;
                length3 = mTFGeometryData.NRows * mTFGeometryData.TubeVerticalSpacing;
                tempdist = mTFGeometryData.NColumns * mTFGeometryData.TubeHorizontalSpacing;
                length2 = mFinData.FinSpacing + mFinData.FinThickness;
                num1inp = mTFGeometryData.TubeLength / length2;

                // The collar type changes exheightavg, which enters mARI410Ap through (extubeOD -
                // 2.0 * exheightavg) and the third term of dum; a collar type with no case falls
                // back to the fin thickness.
                switch (mFinData.CollarType)
                {
                    case (int)FinCollarType.NoCollar:
                        exheight = extubeOD / 2.0;
                        exheightavg = mFinData.FinThickness;           
                        break;
                    case (int)FinCollarType.CollarsTouching:
                        exheight = (extubeOD + 2.0 * finheight) / 2.0;
                        exheightavg = mFinData.FinSpacing;                         
                        break;
                    case (int)FinCollarType.CollarsNotTouching:
                        exheight = (extubeOD + finheight) / 2.0;
                        exheightavg = mFinData.FinSpacing / 2.0;           
                        break;
                    default:
                        exheight = extubeOD / 2.0;           
                        exheightavg = finheight;
                        break;
                }

                tubecrosssectionarea = length3 * tempdist / (Math.PI * length1);         
                tubecrosssectionarea = Math.Sqrt(tubecrosssectionarea);    
                dum = length3 * tempdist * 1000000.0/500000.0 - Ax_temp * 1000000.0 *
                    ((extubeOD + 2.0 * finheight) * (extubeOD + 2.0 * finheight))/636688.0 + 
                    (extubeOD + 2.0 * finheight) * (Ax_temp - length1) * exheightavg * 1000000.0 / 318344.0;
                mARI410As = num1inp * dum;
                mARI410Ap = (length1 * extubeOD * tubelen * 1000000.0 - length1 * num1inp * finheight * 
                    1000000.0 * (extubeOD - 2.0 * exheightavg)) / 318344.0;
            }
            else
            {
                mARI410Ap = 0.0;
                mARI410As = 0.0;
            }

            int hasHoles = mFinData.HasHoles;
            // If the hole type or fin type has no case here, mSecondaryHTArea and the fin ratio are not updated,
            // and the fin ratio is written to segments as 0.
            switch (hasHoles)	
            {
                case (int)FinDogHoles.DogHolesNo:
                    switch (mFinData.FinType)	// fin configuration
                    {	  
                        case (int)FinType.FlatPlateFins: 
                        case (int)FinType.Wavy:
                        case (int)FinType.WireFin:
                            // With no dog holes each fin has two faces of depth * height less one
                            // mean cross-section per tube. Example: 250 fins, a 44 by 100 face and
                            // 8 tubes of cross-section 78.5 give 2 * 250 * (4400 - 628) =
                            // 1,886,000.
                            mSecondaryHTArea = 2.0 * ((float)NumberOfFins) * (mFinDepth * mFinHeight - ((float)NTubes) * avgtubecrosssection);		
                            mTotalHTArea = mAirHTArea + mSecondaryHTArea;  
                            // The ratio a is the total air-side area over the bare outer area of
                            // all tubes at mean diameter; it is the single value later copied to
                            // every segment as FinRatio.
                            a = mTotalHTArea / ((float)NTubes * tubeareaaxial);	
                            sectorareatotal = mSecondaryHTArea;
                            finareasector = a;
                            break;
                        case (int)FinType.Louvered:		
                            // Louvered fins replace the fin depth by mFinDepth / mxf * sqrt(mxf^2
                            // + mpd^2) before the same faces-minus-holes formula; mxf = 3 and mpd
                            // = 4 give 5/3 of the depth.
                            taireq = mFinDepth / mxf;
                            intermediate = Math.Sqrt(mxf * mxf + mpd * mpd);
                            sectorareatotal = taireq * intermediate;
                            mSecondaryHTArea = 2.0 * ((float)NumberOfFins) * (sectorareatotal * mFinHeight - ((float)NTubes) * avgtubecrosssection);		
                            mTotalHTArea = mAirHTArea + mSecondaryHTArea;  
                            a = mTotalHTArea / ((float)NTubes * tubeareaaxial);	
                            sectorareatotal = mSecondaryHTArea;
                            finareasector = a;
                            break;
                    }
                    break;

                case (int)FinDogHoles.DogHolesYes:
                    switch (mFinData.FinType)	
                    {
                        case (int)FinType.FlatPlateFins:
                            height = Math.Sqrt(Math.Pow((0.5*mTubeVerticalSpacing), 2.0) + (Math.Pow(mTubeHorizontalSpacing, 2.0)));
                            IntAreaTube = (height*avgtubeOD) + avgtubecrosssection;	
                            // With dog holes each tube removes only half of IntAreaTube, which
                            // adds a strip of mean OD by the diagonal tube-to-tube distance to the
                            // tube cross-section.
                            mSecondaryHTArea = 2.0*((float)NumberOfFins)*(mFinDepth * mFinHeight - 0.5*((float)NTubes)*IntAreaTube);
                            mTotalHTArea = mAirHTArea + mSecondaryHTArea;  
                            a = mTotalHTArea / ((float)NTubes * tubeareaaxial);	
                            sectorareatotal = mSecondaryHTArea;
                            finareasector = a;
                            break;
                        case (int)FinType.Louvered:	
                            height = Math.Sqrt(Math.Pow((0.5*mTubeVerticalSpacing), 2.0) + (Math.Pow(mTubeHorizontalSpacing, 2.0)));
                            IntAreaTube = height * avgtubeOD + avgtubecrosssection;	
                            taireq = mFinDepth / mxf;
                            intermediate = Math.Sqrt(mxf * mxf + mpd * mpd);
                            sectorareatotal = taireq * intermediate;
                            mSecondaryHTArea = 2.0*((float)NumberOfFins)*(sectorareatotal*mFinHeight - 0.5*((float)NTubes)*IntAreaTube);		
                            mTotalHTArea = mAirHTArea + mSecondaryHTArea;  
                            a = mTotalHTArea / ((float)NTubes * tubeareaaxial);	
                            sectorareatotal = mSecondaryHTArea;
                            finareasector = a;
                            break;
                    }
                    break;
            }
 
            // Assignment to segments;
            i = 1;
            for ( ; i <= NTubes; i++)
            {
                j = 1;
                for ( ; j <= NSegs; j++)	
                {
                    // The same fin ratio goes to every segment of every tube; it does not vary
                    // with row, column or segment position.
                    Tubes[i].Segments[j].FinRatio = finareasector;
                }
            }
            return;
        }

        // ValidateJTA - Validate the tube junctions
        protected override bool ValidateJTA()
        {
            // flag[i] records whether tube i has passed a check; each tube starts false and is set
            // true by the first scan that applies to it, so plugged, inlet and outlet tubes skip
            // the general scan below.
            bool[] flag = new bool[NTubes + 1];
            int j;
            int dijunctionCount;

            // preinitialized values
            for (int i = 1; i <= NTubes; i++)        
            {   
                flag[i] = false;

                // flag is false - NOT done with this tube number, yet...
                if (Tubes[i].TubeType == HXTubeEndHeaderType.PluggedUnused)
                {
                    flag[i] = true;  // outlet tube, so done 
                }
            } 

            // Checking step 1 - inlets and outlets in separate junctions
            for (int i = 1; i <= NTubes; i++)        
            {   
                // inlet junction check
                for (j = 1; j <= NInletStreams; j++)
                {
                    // An inlet tube must appear with -1 in exactly one junction; a count of 0 or 2
                    // throws. mInletStreams is indexed from 0, hence the j - 1.
                    if (i == mInletStreams[j-1].TubeNumber)
                    {
                        dijunctionCount = 0;

                        for (int p = 1; p <= NJunctions; p++)
                            if (mJTA[p,i] == -1)
                                dijunctionCount++;
        
                        if (dijunctionCount != 1)
                            throw new ApplicationException("Invalid JTA");

                        flag[i] = true;  // outlet tube from a junction                        
                    } 
                }  

                // outlet junction check        
                for (j = 1; j <= NOutletStreams; j++)			
                {
                    // An outlet tube must be the receiving side, 1, of exactly one junction; its
                    // -1 entries are not counted by this check.
                    if (i == mOutletStreams[j-1].TubeNumber)
                    {
                        dijunctionCount = 0;

                        for (int p = 1; p <= NJunctions; p++)
                            if (mJTA[p,i] == 1)
                                dijunctionCount++;

                        if (dijunctionCount != 1)
                            throw new ApplicationException("Invalid JTA. Outlet streams scan.");

                        flag[i] = true;  // outlet done 
                    }
                }  

	        }   

            // second scan through
            for (int i = 1; i <= NTubes; i++)        
            {
                // scan to make sure all flags are done individually
                if (!flag[i])
                {

                    // Every tube not yet flagged, that is neither plugged nor carrying an inlet or
                    // outlet stream, must appear exactly once as -1 and exactly once as 1; two -1
                    // entries, or none, throw.
                    int innerJunctionCheck = 0;
                    long oubleft = 0;
                    long tworight = 0;

                    for (j = 1; j <= NJunctions; j++)		
                    {
                        if (mJTA[j, i] == -1) 
                            ++oubleft;
                        else if (mJTA[j, i] == 1) 
                            ++tworight;
                    } 

                    if (oubleft != 1 || tworight != 1)
                        throw new ApplicationException("Invalid JTA. Second Scan");
    
                    flag[i] = true;
                } 
            }

            // Each junction needs at least one feeding and one receiving tube, and more than one
            // on a side is allowed. CalculateBendRadius and TrackTubeDirection keep values from
            // the previous junction in variables outside their loops, so an empty side would carry
            // those values over.
            for (j = 1; j <= NJunctions; j++)		
            {
                dijunctionCount = 0;    
                for (int i = 1; i <= NTubes; i++)        
                {
                    if (mJTA[j,i] == -1)
                        dijunctionCount++;
                }

                if (dijunctionCount < 1)
                    throw new ApplicationException("Invalid JTA");

                dijunctionCount = 0;
                for (int i = 1; i <= NTubes; i++)        
                {
                    if (mJTA[j,i] == 1)
                        dijunctionCount++;
                }		

                if (dijunctionCount < 1)
                    throw new ApplicationException("Invalid JTA");
            }

            // Back end
            foreach (HXStream s in mHXData.InletStreams)
            {
                // Directions start at the inlet tubes, read from mHXData.InletStreams, and
                // TrackTubeDirection then carries them through every junction.
                Tubes[s.TubeNumber].Direction = s.Direction;
            }

            TrackTubeDirection();

            // In the alternating-rows layout an odd column holds NRows tubes and the following
            // even column NRows - 1, so mqRows is the count of one column pair: NRows = 4 gives 7.
            int mqRows = 2 * NRows - 1;

            for (int i = 1; i <= NTubes; i++)        
            {   
                // Initialized the (row, column) pairs for the tubes

                if (i <= NRows)    
                {
                    Tubes[i].Col = 1;         
                    Tubes[i].Row = i;
                }
                else
                {
                    // Other layouts number tubes column by column: with NRows = 4, tube 6 is
                    // column (5 / 4) + 1 = 2, row 6 - 4 = 2.
                    if (mTFGeometryData.Configuration != (int)TubeConfiguration.StaggeredConvergentAlternatingRows)
                    {
                        Tubes[i].Col = (((i-1) / NRows) + 1);
                        Tubes[i].Row = i - ( NRows * (Tubes[i].Col -  1) );
                    }
                    else 
                    {
                        // tubestride is the 1-based column pair, the ceiling of i / mqRows, and
                        // tubestride2 the position inside it. NRows = 4: tube 6 gives pair 1,
                        // position 6, so column 2, row 2; tube 8 gives pair 2, position 1, so
                        // column 3, row 1.
                        int tubestride = (( i % mqRows ) == 0) ? (i / mqRows ) : (i / mqRows + 1);
                        int tubestride2 = ( i - (( tubestride - 1 ) * mqRows ) );

                        if ( tubestride2 <= NRows ) 
                        {
                            Tubes[i].Col = (2 * tubestride - 1);
                            Tubes[i].Row = tubestride2;
                        }
                        else 
                        {
                            Tubes[i].Col = ( 2 * tubestride   );
                            Tubes[i].Row = ( tubestride2 - NRows );
                        }
                    }
                }		
            }

            // Every failure above is reported by an exception, so reaching this line always
            // returns true.
            return true;       
        }
        
        // Updates the inlet boundary conditions of tubes that subsume a single inlet stream
        protected override void UpdateInletBC()
        {
            // These four locals receive each property lookup and are overwritten stream by stream,
            // so their values only hold for the stream just processed.
            double inletPressure = 0.0, inletTemp = 0.0, inletQuality = 0.0, inletSpecificEnthalpy = 0.0;

            // For r201 the method returns at once and leaves every tube's inlet state as it was.
            if (mTubeFluid == Refrigerant.r201)
                return;

            else if (BRITERIOProps.IsGlycol(mTubeFluid) || BRITERIOProps.IsUserRefrigerant(mTubeFluid))
            {
                // Glycols and user refrigerants accept only per-tube inlet streams given as
                // pressure and temperature; hIn is set to 0.0 and qIn is not touched, so these
                // tubes start from PIn and TIn.
                if (mFlowData.InletTubeFlowType != HXInletTubeFlowType.IndividualTubes)
                {
                   throw new ApplicationException("This value for InletFlowType is not supported for glycols and singlephase fluids.");
                }

                for (int j = 0; j < NInletStreams; j++)
                {
                    Tubes[mInletStreams[j].TubeNumber].MassflowRate = mInletStreams[j].StreamState.MassFlowRate;
                    Tubes[mInletStreams[j].TubeNumber].Direction = mInletStreams[j].Direction;

                    if (mInletStreams[j].StreamState.FluidStateParameter == FluidStateParameter.SinglePhasePT)
                    {
                        Tubes[mInletStreams[j].TubeNumber].PIn = mInletStreams[j].StreamState.Pressure;
                        Tubes[mInletStreams[j].TubeNumber].TIn = mInletStreams[j].StreamState.Temperature;
                        Tubes[mInletStreams[j].TubeNumber].hIn = 0.0;
                    }
                    else 
                    {
                        throw new ApplicationException("Glycols must have inlet state as single phase.");
                    }
                }
            }

            else if (mFlowData.InletTubeFlowType == HXInletTubeFlowType.IndividualTubes)
            {
                // The inlet stream info is now updated.

                for (int j = 0; j < NInletStreams; j++)
                {
                    Tubes[mInletStreams[j].TubeNumber].MassflowRate = 
                        mInletStreams[j].StreamState.MassFlowRate;
                    Tubes[mInletStreams[j].TubeNumber].Direction = mInletStreams[j].Direction;

                    // GetInletStreamProperties resolves the stream's given state into pressure,
                    // temperature, quality and specific enthalpy; temperature and pressure are
                    // then written back so the stream holds the resolved state.
                    GetInletStreamProperties(mInletStreams[j].StreamState, mBriterioProps, mTubeFluid, 
                                ref inletPressure, ref inletTemp, ref inletQuality, ref inletSpecificEnthalpy);

                    Tubes[mInletStreams[j].TubeNumber].PIn = inletPressure;      
                    Tubes[mInletStreams[j].TubeNumber].hIn = inletSpecificEnthalpy; 
                    Tubes[mInletStreams[j].TubeNumber].qIn = inletQuality;

                    // All inlet tube conditions are set....
                    mInletStreams[j].StreamState.Temperature = inletTemp;
                    mInletStreams[j].StreamState.Pressure = inletPressure;
                    Tubes[mInletStreams[j].TubeNumber].POut = inletPressure;       // For consistency PIn = POut for inlet tubes
                    Tubes[mInletStreams[j].TubeNumber].hOut = inletSpecificEnthalpy;   // The inlet tubes may never be solved 
                }
            }
            else if (mFlowData.InletTubeFlowType == HXInletTubeFlowType.UsingDistributor)
            {
                // The pressure-drop correlation for the connecting tubes is built locally from the
                // distributor's CapillaryDPData and used only within this call.
                HXTFMCCorrelations tubedpcorr = new HXTFMCCorrelations(HeatExchangerType.TubeFin);
                if (!tubedpcorr.InitializeDP(mFlowData.CapillaryDPData))
                {
                    throw new ApplicationException("Failed to initialize pressure drop correlations for distributor tubes.");
                }

                // The distributor's mass flow is split equally over the inlet streams: 0.06 over 4
                // streams gives 0.015 per tube.
                double inletmassflow = mFlowData.DistributorInletStream.StreamState.MassFlowRate / 
                    mInletStreams.Count;

                // The distributor inlet massflow rate is split into multiple capillaries.           
                GetInletStreamProperties(mFlowData.DistributorInletStream.StreamState, mBriterioProps, mTubeFluid, ref inletPressure, 
                    ref inletTemp, ref inletQuality, ref inletSpecificEnthalpy);           

                // The resolved distributor pressure is stored back before the loop, because each
                // capillary outlet pressure below is this pressure minus that capillary's drop.
                mFlowData.DistributorInletStream.StreamState.Pressure = inletPressure;
                mFlowData.DistributorInletStream.StreamState.Temperature = inletTemp;
                mFlowData.DistributorInletStream.StreamState.Quality = inletQuality;

                RefrigerantHTCDPInputs refrigPressureDropProperties = new RefrigerantHTCDPInputs();
                refrigPressureDropProperties.HXType = (int)HeatExchangerType.TubeFin;   // For solver
                refrigPressureDropProperties.ThermalConductivity = mMaterialData.TubeThermalConductivity;
                refrigPressureDropProperties.Quality = inletQuality;
                refrigPressureDropProperties.Refrigerant = (int)mTubeFluid;
                refrigPressureDropProperties.Pressure = inletPressure;
               
                // We temporarily measure the length of the capillary tube with 
                // each iteration of the inlet boundary condition.

                refrigPressureDropProperties.Temperature = inletTemp;
                refrigPressureDropProperties.MassFlowRate = inletmassflow;

                RefrigerantHTCDPDelegate delegateDPCalc = null;
                // The distributor enthalpy is kept here because GetInletStreamProperties inside
                // the loop overwrites inletSpecificEnthalpy; every capillary outlet is set to this
                // same enthalpy.
                double inletstreamflowcontrol = inletSpecificEnthalpy;  // we may change value

                // The correlation is chosen once from the distributor inlet quality: 0 or below
                // uses GetRLDP, 1 or above GetRVDP, anything between the two-phase GetRTPDP, and
                // that choice applies to every capillary.
                if (inletQuality <= 0)
                {
                    HXSegment.FillSinglePhaseDPProperties(mBriterioProps, mTubeFluid, inletPressure, inletTemp, inletQuality,
                        refrigPressureDropProperties);
                    delegateDPCalc = tubedpcorr.GetRLDP;
                }
                else if (inletQuality >= 1)
                {
                    HXSegment.FillSinglePhaseDPProperties(mBriterioProps, mTubeFluid, inletPressure, inletTemp, inletQuality,
                        refrigPressureDropProperties);
                    delegateDPCalc = tubedpcorr.GetRVDP;
                }
                else
                {
                    HXSegment.FillTwoPhaseDPProperties(mBriterioProps, mTubeFluid, inletPressure, refrigPressureDropProperties);
                    delegateDPCalc = tubedpcorr.GetRTPDP;
                }

                for (int i = 0; i < NInletStreams; i++)
                {
                    // Mass flow rate updating into the tubes.
                    Tubes[mInletStreams[i].TubeNumber].MassflowRate = inletmassflow;
                    Tubes[mInletStreams[i].TubeNumber].Direction = mInletStreams[i].Direction;

                    // Only the length, inner diameter and the derived hydraulic diameter and area
                    // change per capillary; pressure, temperature, quality and fluid properties
                    // stay at the distributor inlet values. An ID of 2 gives an area of pi * 4 /
                    // 4, about 3.14.
                    refrigPressureDropProperties.SegmentLength = mInletStreams[i].ConnectingTubeLength;
                    refrigPressureDropProperties.TubeID = mInletStreams[i].ConnectingTubeID;
                    refrigPressureDropProperties.TubePortHydraulicDiameter = refrigPressureDropProperties.TubeID;

                    refrigPressureDropProperties.TubePortCrossSectionArea = Math.PI *
                        refrigPressureDropProperties.TubeID * refrigPressureDropProperties.TubeID * 0.25;

                    double dp = delegateDPCalc(refrigPressureDropProperties);

                    // A NaN or infinite drop stops the whole update, so tubes of later streams
                    // keep their earlier inlet state.
                    if ((Double.IsNaN(dp)) || (Double.IsInfinity(dp)))
                    {
                        throw new ApplicationException("HXTFSolver.UpdateInletBC : NaN pressure drop encountered during calculation for connecting tubes.");
                    }

                    // Example: a distributor pressure of 1200 and dp = 50 give a capillary outlet
                    // of 1150 at the unchanged distributor enthalpy.
                    double localInletPressure = mFlowData.DistributorInletStream.StreamState.Pressure - dp;

                    // The stream's state is replaced by pressure and enthalpy, so the following
                    // property call resolves temperature and quality at the capillary outlet.
                    mInletStreams[i].StreamState.SetFluidState(FluidStateParameter.PressureEnthalpy, 
                        localInletPressure, inletstreamflowcontrol, 0.0);

                    GetInletStreamProperties(mInletStreams[i].StreamState, mBriterioProps, mTubeFluid, ref inletPressure, 
                        ref inletTemp, ref inletQuality, ref inletSpecificEnthalpy);

                    Tubes[mInletStreams[i].TubeNumber].PIn = inletPressure;        
                    Tubes[mInletStreams[i].TubeNumber].hIn = inletSpecificEnthalpy;  
                    Tubes[mInletStreams[i].TubeNumber].qIn = inletQuality;

                    // All inlet tube conditions are set....
                    mInletStreams[i].StreamState.Temperature = inletTemp;
                    mInletStreams[i].StreamState.Pressure = inletPressure;
                    Tubes[mInletStreams[i].TubeNumber].POut = inletPressure;       // For consistency PIn = POut for inlet tubes
                    Tubes[mInletStreams[i].TubeNumber].hOut = inletSpecificEnthalpy;   // The inlet tubes may never be solved 
                }
            }
            else
            { 
                throw new ApplicationException("This value for InletTubeFlowType is not supported.");
            }

            return;
        }

        // UpdateOutletBC - UpdateOutletBC the outlet boundary conditions of tubes that subsume a single outlet stream
        protected override void UpdateOutletBC()
        {
            // Each outlet tube's exit pressure is forced to its stream's pressure; mOutletStreams
            // is indexed from 0, Tubes by tube number.
            for (int j = 0; j < NOutletStreams; j++)
                Tubes[mOutletStreams[j].TubeNumber].POut = mOutletStreams[j].StreamState.Pressure;
        }

        // SuccessiveAirSide - Calculate the inlet air conditions for the current temperature distribution of tubes
        protected double SuccessiveAirSide()
        {
            Trace.WriteLineIf(TraceDetails.TraceVerbose,
                "HXTFSolver.SuccessiveAirSide : Enter");

            int row;
            int seg;

            double mdotA, mdotB, hrA, hrB;
            double hairA, hairB;
            double resid = 0.0;
            int tuber1, tuber2;             
            double hairinfirst;

            // The residual sums |old hAirIn - new hAirIn| over every updated segment. Tubes are
            // visited in index order and read the hAirOut and HRAirOut already on their upstream
            // tubes, including air mass flows updated earlier in this same pass.
            try
            {
                // Calculate residual -- Method specific to the tube fin geometry
                TubeConfiguration tube = (TubeConfiguration)(mTFGeometryData.Configuration);

                switch (tube)
                {		
                    case TubeConfiguration.Inline :
                        for (row = 1; row <= NTubes; row++)	
                        {						
                            // The loop variable row is a tube index. Tubes 1 to NRows form the
                            // first column, whose entering air comes from InitializeAirSide, so
                            // only tubes beyond them are updated.
                            if (row > NRows)
                            {
                                for (seg = 1; seg <= NSegs; seg++)
                                {
                                    // The upstream tube is the same row one column back: with
                                    // NRows = 4, a tube in column 3, row 2 reads tube 2 + 4 = 6.
                                    tuber2 = Tubes[row].Row + (Tubes[row].Col - 2) * NRows;
                                    // Direction values multiply to 1 when two tubes run the same
                                    // way, and then segment seg faces segment seg; otherwise the
                                    // upstream index is mirrored to NSegs - seg + 1, so with 10
                                    // segments segment 3 pairs with 8.
                                    if (((int)Tubes[row].Direction * 
                                         (int)Tubes[tuber2].Direction) == 1)
                                    {
                                        resid += Math.Abs(Tubes[row].Segments[seg].hAirIn 
                                            - Tubes[tuber2].Segments[seg].hAirOut);
                                        Tubes[row].Segments[seg].hAirIn =
                                            Tubes[tuber2].Segments[seg].hAirOut;
                                        Tubes[row].Segments[seg].HRAirIn =
                                            Tubes[tuber2].Segments[seg].HRAirOut;
                                    }
                                    else
                                    {
                                        resid += Math.Abs(Tubes[row].Segments[seg].hAirIn 
                                            - Tubes[tuber2].Segments[NSegs - seg + 1].hAirOut);
                                        Tubes[row].Segments[seg].hAirIn =
                                            Tubes[tuber2].Segments[NSegs - seg + 1].hAirOut;
                                        Tubes[row].Segments[seg].HRAirIn =
                                            Tubes[tuber2].Segments[NSegs - seg + 1].HRAirOut;
                                    }
                                }
                            }
                        }
                        break;

                    // In the convergent layout each downstream segment mixes the leaving air of
                    // two tubes A and B of the previous column, chosen by column parity; at an
                    // edge row both are the same tube.
                    case TubeConfiguration.StaggeredConvergent:                       
                        for (row = 1; row <= Tubes.Count; row++)			
                        {
                            if (row > NRows)
                            {
                                for (seg = 1; seg <= NSegs; seg++)  
                                {
                                    // Even columns read rows Row and Row + 1 of the previous
                                    // column, and the bottom row reads only its own row. NRows =
                                    // 4, column 2, row 2 reads tubes 2 and 3.
                                    if ((Tubes[row].Col) % 2 == 0)	
				                    {
                                        // this tube belongs to the second column - use JIN1 technique 
					                    if ((Tubes[row].Row) < NRows) // this is not the last tube
					                    {
                                            tuber1 = Tubes[row].Row + (Tubes[row].Col - 2) * NRows;
                                            tuber2 = Tubes[row].Row + (Tubes[row].Col - 2) * NRows + 1;		
					                    }
					                    else 
					                    {
                                            tuber1 = Tubes[row].Row + (Tubes[row].Col - 2) * NRows;
                                            tuber2 = Tubes[row].Row + (Tubes[row].Col - 2) * NRows;	
					                    }

					                    if ((int)Tubes[row].Direction * (int)Tubes[tuber1].Direction == 1)
                                        {
                                            // This is the segment sequencing
                                            mdotA = Tubes[tuber1].Segments[seg].MassflowRateAir;      
                                            hrA = Tubes[tuber1].Segments[seg].HRAirOut;	
                                            hairA = Tubes[tuber1].Segments[seg].hAirOut;
                                        }
                                        else 
                                        {
                                            // This is the segment sequencing
                                            mdotA = Tubes[tuber1].Segments[NSegs - seg + 1].MassflowRateAir;   
                                            hrA = Tubes[tuber1].Segments[NSegs -  seg + 1].HRAirOut;
                                            hairA = Tubes[tuber1].Segments[NSegs -  seg + 1].hAirOut;
                                        }

                                        if ((int)Tubes[row].Direction * (int)Tubes[tuber2].Direction == 1)
                                        {
                                            // This is the segment sequencing
                                            mdotB = Tubes[tuber2].Segments[seg].MassflowRateAir;
                                            hrB = Tubes[tuber2].Segments[seg].HRAirOut;
                                            hairB = Tubes[tuber2].Segments[seg].hAirOut;
                                        }
                                        else
                                        {
                                            // This is the segment sequencing
                                            mdotB = Tubes[tuber2].Segments[NSegs - seg + 1].MassflowRateAir;
                                            hrB = Tubes[tuber2].Segments[NSegs - seg + 1].HRAirOut; 
                                            hairB = Tubes[tuber2].Segments[NSegs - seg + 1].hAirOut;
                                        }
                                    }
                                    else 
                                    {
                                        // this tube belongs to the first column - use JIN2 technique
					                    if ( (Tubes[row].Row) > 1 ) // this is not the last tube
					                    {
                                            // Odd columns read rows Row - 1 and Row of the
                                            // previous column, and row 1 reads only its own row.
                                            // NRows = 4, column 3, row 2 reads tubes 5 and 6.
                                            tuber1 = Tubes[row].Row + (Tubes[row].Col - 2) * NRows - 1;
                                            tuber2 = Tubes[row].Row + (Tubes[row].Col - 2) * NRows;			
					                    }
					                    else 
					                    {
                                            tuber1 = Tubes[row].Row + (Tubes[row].Col - 2) * NRows;
                                            tuber2 = Tubes[row].Row + (Tubes[row].Col - 2) * NRows;	
					                    } 

					                    if ((int)Tubes[row].Direction * (int)Tubes[tuber1].Direction == 1)
                                        {
                                            // This is the segment sequencing
                                            mdotA = Tubes[tuber1].Segments[seg].MassflowRateAir;
                                            hrA = Tubes[tuber1].Segments[seg].HRAirOut;
                                            hairA = Tubes[tuber1].Segments[seg].hAirOut;
                                        }
                                        else 
                                        {
                                            // This is the segment sequencing
                                            mdotA = Tubes[tuber1].Segments[NSegs - seg + 1].MassflowRateAir; 
                                            hrA = Tubes[tuber1].Segments[NSegs -  seg + 1].HRAirOut;
                                            hairA = Tubes[tuber1].Segments[NSegs -  seg + 1].hAirOut;	
                                        }

                                        if ((int)Tubes[row].Direction * (int)Tubes[tuber2].Direction == 1)
                                        {
                                            // This is the segment sequencing
                                            mdotB = Tubes[tuber2].Segments[seg].MassflowRateAir;	
                                            hrB = Tubes[tuber2].Segments[seg].HRAirOut;	
                                            hairB = Tubes[tuber2].Segments[seg].hAirOut;
                                        }
                                        else 
                                        {
                                            // This is the segment sequencing
                                            mdotB = Tubes[tuber2].Segments[NSegs - seg + 1].MassflowRateAir;
                                            hrB = Tubes[tuber2].Segments[NSegs - seg + 1].HRAirOut; 
                                            hairB = Tubes[tuber2].Segments[NSegs - seg + 1].hAirOut;
                                        }
                                    }

                                    // A and B are mixed by mass: mdotA 2 at h 50 and mdotB 1 at h
                                    // 20 give hAirIn (100 + 20) / 3 = 40 and MassflowRateAir (2 +
                                    // 1) / 2 = 1.5. Humidity ratio is mixed the same way, and the
                                    // residual uses the old hAirIn before it is replaced.
                                    resid += Math.Abs(Tubes[row].Segments[seg].hAirIn - (mdotA * hairA + mdotB * hairB)/(mdotA + mdotB));                            
                                    Tubes[row].Segments[seg].MassflowRateAir = 0.5 * (mdotA + mdotB);
                                    Tubes[row].Segments[seg].hAirIn = ((mdotA * hairA + mdotB * hairB)/(mdotA + mdotB));
                                    Tubes[row].Segments[seg].HRAirIn = ((mdotA * hrA + mdotB * hrB)/(mdotA + mdotB));
                                }
                            }
	                    }
                        break;

                    // The divergent layout mirrors the convergent pairing: even columns read rows
                    // Row - 1 and Row, odd columns rows Row and Row + 1, and row 1 or row NRows
                    // respectively reads a single tube.
                    case TubeConfiguration.StaggeredDivergent:
                        for (row = 1; row <= Tubes.Count; row++)			
                        {
                            if (row > NRows)
                            {
                                for (seg = 1; seg <= NSegs; seg++)
                                {
                                    if ((Tubes[row].Col) % 2 == 0)		
				                    {
                                        // this tube belongs to the second column - use JIN1 technique 
					                    if ((Tubes[row].Row) > 1) // this is not the last tube
					                    {
                                            tuber1 = Tubes[row].Row + (Tubes[row].Col - 2) * NRows - 1; 
                                            tuber2 = Tubes[row].Row + (Tubes[row].Col - 2) * NRows;		
					                    }
					                    else 
					                    {
                                            tuber1 = Tubes[row].Row + (Tubes[row].Col - 2) * NRows; 
                                            tuber2 = Tubes[row].Row + (Tubes[row].Col - 2) * NRows;	
					                    }

					                    if ((int)Tubes[row].Direction * (int)Tubes[tuber1].Direction == 1)
                                        {
                                            // This is the segment sequencing
                                            mdotA = Tubes[tuber1].Segments[seg].MassflowRateAir;
                                            hrA = Tubes[tuber1].Segments[seg].HRAirOut;
                                            hairA = Tubes[tuber1].Segments[seg].hAirOut;
                                        }
                                        else 
                                        {
                                            // This is the segment sequencing
                                            mdotA = Tubes[tuber1].Segments[NSegs - seg + 1].MassflowRateAir;
                                            hrA = Tubes[tuber1].Segments[NSegs - seg + 1].HRAirOut; 
                                            hairA = Tubes[tuber1].Segments[NSegs - seg + 1].hAirOut;
                                        }

                                        if ((int)Tubes[row].Direction * (int)Tubes[tuber2].Direction == 1)
                                        {
                                            // This is the segment sequencing
                                            mdotB = Tubes[tuber2].Segments[seg].MassflowRateAir;
                                            hrB = Tubes[tuber2].Segments[seg].HRAirOut;
                                            hairB = Tubes[tuber2].Segments[seg].hAirOut;
                                        }
                                        else
                                        {
                                            // This is the segment sequencing
                                            mdotB = Tubes[tuber2].Segments[NSegs - seg + 1].MassflowRateAir; 
                                            hrB = Tubes[tuber2].Segments[NSegs -  seg + 1].HRAirOut;
                                            hairB = Tubes[tuber2].Segments[NSegs - seg + 1].hAirOut;
                                        }
                                    }
                                    else 
                                    {
                                        // this tube belongs to the first column - use JIN2 technique
					                    if ( (Tubes[row].Row) < NRows ) // this is not the last tube
					                    {
                                            tuber1 = Tubes[row].Row + (Tubes[row].Col - 2) * NRows;
                                            tuber2 = Tubes[row].Row + (Tubes[row].Col - 2) * NRows + 1;		
					                    }
					                    else 
					                    {
                                            tuber1 = Tubes[row].Row + (Tubes[row].Col - 2) * NRows;
                                            tuber2 = Tubes[row].Row + (Tubes[row].Col - 2) * NRows;	
					                    } 

					                    if ((int)Tubes[row].Direction * (int)Tubes[tuber1].Direction == 1)
                                        {
                                            // This is the segment sequencing
                                            mdotA = Tubes[tuber1].Segments[seg].MassflowRateAir;
                                            hrA = Tubes[tuber1].Segments[seg].HRAirOut;
                                            hairA = Tubes[tuber1].Segments[seg].hAirOut;
                                        }
                                        else 
                                        {
                                            // This is the segment sequencing
                                            mdotA = Tubes[tuber1].Segments[NSegs - seg + 1].MassflowRateAir;   
                                            hrA = Tubes[tuber1].Segments[NSegs -  seg + 1].HRAirOut;
                                            hairA = Tubes[tuber1].Segments[NSegs -  seg + 1].hAirOut;	
                                        }

                                        if ((int)Tubes[row].Direction * (int)Tubes[tuber2].Direction == 1)
                                        {
                                            // This is the segment sequencing
                                            mdotB = Tubes[tuber2].Segments[seg].MassflowRateAir;
                                            hrB = Tubes[tuber2].Segments[seg].HRAirOut;
                                            hairB = Tubes[tuber2].Segments[seg].hAirOut;
                                        }
                                        else 
                                        {
                                            // This is the segment sequencing
                                            mdotB = Tubes[tuber2].Segments[NSegs - seg + 1].MassflowRateAir;   
                                            hrB = Tubes[tuber2].Segments[NSegs - seg + 1].HRAirOut; 
                                            hairB = Tubes[tuber2].Segments[NSegs - seg + 1].hAirOut;
                                        }
                                    }
                                    
                                    resid += Math.Abs(Tubes[row].Segments[seg].hAirIn - (mdotA * hairA + mdotB * hairB) /(mdotA + mdotB));                            
                                    Tubes[row].Segments[seg].MassflowRateAir = 0.5 * (mdotA + mdotB);
                                    Tubes[row].Segments[seg].hAirIn = (mdotA * hairA + mdotB * hairB) / (mdotA + mdotB);                            
                                    Tubes[row].Segments[seg].HRAirIn = (mdotA * hrA + mdotB * hrB) / (mdotA + mdotB);
                                }
                            }
	                    }
                        break;

                    case TubeConfiguration.StaggeredConvergentAlternatingRows:                       
                        for (row = 1; row <= Tubes.Count; row++)			
                        {
                            if (row > NRows)
                            {
                                for (seg = 1; seg <= NSegs; seg++)  
                                {
                                    // Here even columns hold NRows - 1 tubes, so indices step by 2
                                    // * NRows - 1 per column pair. NRows = 4, column 2, row 2
                                    // reads tubes 2 and 3 of column 1.
                                    if ((Tubes[row].Col) % 2 == 0)	
		                            {
                                        // this tube belongs to the second column - use JIN1 technique 
					                    tuber1 = Tubes[row].Row + ((2 * NRows) - 1) * ((Tubes[row].Col - 2 ) / 2);
					                    tuber2 = tuber1 + 1;		

				                        if ((int)Tubes[row].Direction * (int)Tubes[tuber1].Direction == 1)
                                        {
                                            // This is the segment sequencing
                                            mdotA = Tubes[tuber1].Segments[seg].MassflowRateAir;
                                            hrA = Tubes[tuber1].Segments[seg].HRAirOut;
                                            hairA = Tubes[tuber1].Segments[seg].hAirOut;
                                        }
                                        else 
                                        {
                                            // This is the segment sequencing
                                            mdotA = Tubes[tuber1].Segments[NSegs - seg + 1].MassflowRateAir;
                                            hrA = Tubes[tuber1].Segments[NSegs - seg + 1].HRAirOut; 
                                            hairA = Tubes[tuber1].Segments[NSegs - seg + 1].hAirOut;
                                        }

                                        if ((int)Tubes[row].Direction * (int)Tubes[tuber2].Direction == 1)
                                        {
                                            // This is the segment sequencing
                                            mdotB = Tubes[tuber2].Segments[seg].MassflowRateAir;
                                            hrB = Tubes[tuber2].Segments[seg].HRAirOut;
                                            hairB = Tubes[tuber2].Segments[seg].hAirOut;
                                        }
                                        else 
                                        {
                                            // This is the segment sequencing
                                            mdotB = Tubes[tuber2].Segments[NSegs - seg + 1].MassflowRateAir; 
                                            hrB = Tubes[tuber2].Segments[NSegs -  seg + 1].HRAirOut;
                                            hairB = Tubes[tuber2].Segments[NSegs -  seg + 1].hAirOut;
                                        }
                                    }
                                    else 
                                    {
                                        // this tube belongs to the first column - use JIN2 technique
					                    if ((Tubes[row].Row) == 1 ) // this is not the last tube
					                    {
						                    // Row 1 of an odd column reads only the first tube of
						                    // the even column before it: NRows = 4, column 3 gives
						                    // 1 + 0 + 4 = tube 5.
						                    tuber1 = Tubes[row].Row + ((2 * NRows) - 1) * ((Tubes[row].Col - 3) / 2) + NRows ;
						                    tuber2 = tuber1;		
					                    }
					                    else if ((Tubes[row].Row) == NRows) 
					                    {
						                    // Row NRows of an odd column reads only the last tube
						                    // of the even column before it: NRows = 4, column 3
						                    // gives 7 * 1 = tube 7.
						                    tuber1 = ((2 * NRows) -1) * ((Tubes[row].Col - 1) / 2);
						                    tuber2 = tuber1;	
					                    }
                                        else 
                                        {
						                    // Middle rows of an odd column read two neighbours in
						                    // the even column before it: NRows = 4, column 3, row
						                    // 2 gives tubes 5 and 6.
						                    tuber1 = Tubes[row].Row + ((2 * NRows) - 1) * ((Tubes[row].Col - 3) / 2) + (NRows - 1);
						                    tuber2 = tuber1 + 1;	
                                        }

                                        if ((int)Tubes[row].Direction * (int)Tubes[tuber1].Direction == 1)
                                        {
                                            // This is the segment sequencing
                                            mdotA = Tubes[tuber1].Segments[seg].MassflowRateAir;
                                            hrA = Tubes[tuber1].Segments[seg].HRAirOut;
                                            hairA = Tubes[tuber1].Segments[seg].hAirOut;
                                        }
                                        else 
                                        {
                                            // This is the segment sequencing
                                            mdotA = Tubes[tuber1].Segments[NSegs - seg + 1].MassflowRateAir;   
                                            hrA = Tubes[tuber1].Segments[NSegs -  seg + 1].HRAirOut;
                                            hairA = Tubes[tuber1].Segments[NSegs -  seg + 1].hAirOut;	
                                        }

                                        if ((int)Tubes[row].Direction * (int)Tubes[tuber2].Direction == 1)
                                        {
                                            // This is the segment sequencing
                                            mdotB = Tubes[tuber2].Segments[seg].MassflowRateAir;
                                            hrB = Tubes[tuber2].Segments[seg].HRAirOut;
                                            hairB = Tubes[tuber2].Segments[seg].hAirOut;
                                        }
                                        else 
                                        {
                                            // This is the segment sequencing
                                            mdotB = Tubes[tuber2].Segments[NSegs - seg + 1].MassflowRateAir;
                                            hrB = Tubes[tuber2].Segments[NSegs - seg + 1].HRAirOut; 
                                            hairB = Tubes[tuber2].Segments[NSegs - seg + 1].hAirOut;
                                        }
                                    }
                                    resid += Math.Abs(Tubes[row].Segments[seg].hAirIn - (mdotA * hairA + mdotB * hairB)/(mdotA + mdotB));
                                    Tubes[row].Segments[seg].MassflowRateAir = 0.5 * (mdotA + mdotB);
                                     Tubes[row].Segments[seg].hAirIn = ((mdotA * hairA + mdotB * hairB)/(mdotA + mdotB));
                                   Tubes[row].Segments[seg].HRAirIn = ((mdotA * hrA + mdotB * hrB)/(mdotA + mdotB));
                                }
                            }
	                    }
                        break;

                    default:
                        break;
                } // Config

                Trace.WriteLineIf(TraceDetails.TraceInfo,
                    "HXTFSolver.SuccessiveAirSide : Raw Residual = " + resid.ToString());

                // Tube 1, segment 1 lies in the first column, which no case here updates, so its
                // hAirIn is whatever InitializeAirSide or later steps left there, not a value
                // changed in this pass.
                hairinfirst = Tubes[1].Segments[1].hAirIn;
                
                // The raw sum is divided by that enthalpy and by Tubes.Count * NSegs, first-column
                // tubes included: raw 120, enthalpy 40, 12 tubes and 10 segments give 120 / (40 *
                // 120) = 0.025.
                resid = resid / (hairinfirst * ((float) Tubes.Count * NSegs));

                Trace.WriteLineIf(TraceDetails.TraceVerbose,
                    "HXTFSolver.SuccessiveAirSide : Before Exit"); 

                return resid;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        // InitializeAirSide - Calculate the inlet air conditions for the current temperature distribution of tubes
        protected override void InitializeAirSide() 
        {
            Trace.WriteLineIf(TraceDetails.TraceInfo, "InitializeAirSide : Enter");

            base.InitializeAirSide();

            int row;
            int seg;
            int tube;

            double mdotA, mdotB, hrA, hrB;
            double hairA, hairB;
            double paira = 0.0, pairb = 0.0;
            double d1 = 0.0, d2 = 0.0, localtemp;
            double trial1, trial2;
            int element;
            double relativehumidity = 0.0;

            // Dry air mass flow rate, humidity ratio and enthalpy of the entering air per row and segment
            double[,] airMassflow = new double[NRows + 1, NSegs + 1];
            double[,] airHumidityRatio = new double[NRows + 1, NSegs + 1];
            double[,] airEnthalpy = new double[NRows + 1, NSegs + 1];

            // Force it down to zero
            if (mShellFluid == Refrigerant.Dowtherm_A)
            {
                // For Dowtherm_A the moisture array is zeroed in place across every index,
                // including row and column 0, so later calls that read mRHAir also see zeros.
                for (int i = 0; i < mRHAir.GetLength(0); i++)
                    for (int j = 0; j < mRHAir.GetLength(1); j++)
                        mRHAir[i,j] = 0.0;               
            }

            double tubevlength = mTFGeometryData.TubeLength;

            // Calculate the moist air stream massflowrate in EACH segment in the moist air stream
            // Assuming air flow in each segment is uniform
            // The air stream enters the tube-fin at the atmospheric conditions dictated by the UI
            double patmosm = mAirSideData.Pressure;
            // Properties are evaluated only for the air entering the first column, one cell per
            // row and segment, at the air-side pressure.
            for (row = 1; row <= NRows; row++)
            {
                for (seg = 1; seg <= NSegs; seg++)
                {
                    relativehumidity = mRHAir[row, seg];
                    localtemp = mTAir[row, seg];

                    // Of the outputs, paira is kept as the humidity ratio and pairb as the
                    // enthalpy; d2 multiplies the volume flow in airMassflow below, and d1 is not
                    // read.
                    GetSecondaryFluid_ThermTPRH(mShellFluid, localtemp, patmosm, relativehumidity, ref d1, ref paira, ref d2, ref pairb);
                    airEnthalpy[row, seg] = pairb;
                    airHumidityRatio[row, seg] = paira;
                    // Each cell's flow is (1 - paira) * velocity * d2 * L * Sv / NSegs: velocity
                    // 2, L = 0.5, Sv = 0.025 and 10 segments give 2 * 0.00125 = 0.0025 before the
                    // d2 and (1 - paira) factors.
                    airMassflow[row, seg] = (1.0 - paira) * mVAir[row, seg] * d2 * tubevlength * mTubeVerticalSpacing / (double)NSegs;
                }
            }

            // Every segment of every tube starts at the air-side pressure, before the
            // layout-specific inlet states are set.
            for (tube = 1; tube <= NTubes; tube++)
            {
                for (seg = 1; seg <= NSegs; seg++)
                {
                    Tubes[tube].Segments[seg].PAirIn = patmosm;  // Intially by default the segment inlet pressure is the atmospheric  
                }
            }

            // The air-side initialization writes this file in the working folder; the Jin1 and
            // SemiMicrochannel branch writes one air velocity per segment into it.
            System.IO.TextWriter Initial = new System.IO.StreamWriter("jincase-GC-CONV-InitOrig.txt");
            // Use this initial condition to initialize the air inlet conditions for each tube
            switch (mTFGeometryData.Configuration)
            {		
                // Inline: each tube, in any column, takes the entering air of its own row
                // unchanged, so every column starts from the first column's inlet state.
                case (int)TubeConfiguration.Inline :
                    for (tube = 1; tube <= NTubes; tube++)
                    {
                        for (seg = 1; seg <= NSegs; seg++)
                        {
                            // For InScreen tubes the inlet cells are written in reverse order:
                            // with 10 segments, inlet cell 1 goes to segment 10 and cell 10 to
                            // segment 1.
                            element = ((int)Tubes[tube].Direction == 
                                (int)HXTubeDirection.InScreen) ? NSegs - seg + 1 : seg;
                            // For this inlet segment
                            Tubes[tube].Segments[element].MassflowRateAir = airMassflow[Tubes[tube].Row, seg];
                            Tubes[tube].Segments[element].HRAirIn = airHumidityRatio[Tubes[tube].Row, seg];
                            Tubes[tube].Segments[element].hAirIn = airEnthalpy[Tubes[tube].Row, seg];
                            Tubes[tube].Segments[element].VAir = mVAir[Tubes[tube].Row, seg];
                        }
                    }
                    break;

                case (int)TubeConfiguration.StaggeredConvergent:          
                case (int)TubeConfiguration.StaggeredConvergentAlternatingRows:          
                    for (tube = 1; tube <= NTubes; tube++)
                    {
                        for (seg = 1; seg <= NSegs; seg++)
                        {
					        // Convergent layouts: even columns start from a blend of rows Row + 1
					        // and Row, while odd columns and the bottom row of an even column use
					        // their own row twice, and blending a value with itself returns it.
					        if ((Tubes[tube].Col) % 2 == 0) // Specific for second column of tubes (one more for Col 1)
					        {
						        // this is even row - use section here
						        if ((Tubes[tube].Row) < NRows) // this is not the last tube
						        {
							        mdotA = airMassflow[Tubes[tube].Row + 1, seg];
							        mdotB = airMassflow[Tubes[tube].Row, seg];		
							        hrA = airHumidityRatio[Tubes[tube].Row + 1, seg]; 
							        hrB = airHumidityRatio[Tubes[tube].Row, seg]; 
							        hairA = airEnthalpy[Tubes[tube].Row + 1, seg]; 
							        hairB = airEnthalpy[Tubes[tube].Row, seg]; 
                                    trial1 = mVAir[Tubes[tube].Row + 1, seg]; 
                                    trial2 = mVAir[Tubes[tube].Row, seg]; 
						        }
						        else 
						        {
							        mdotA = airMassflow[Tubes[tube].Row, seg];
							        mdotB = airMassflow[Tubes[tube].Row, seg];
							        hrA = airHumidityRatio[Tubes[tube].Row, seg];
							        hrB = airHumidityRatio[Tubes[tube].Row, seg];	
							        hairA = airEnthalpy[Tubes[tube].Row, seg];
							        hairB = airEnthalpy[Tubes[tube].Row, seg];
                                    trial1 = mVAir[Tubes[tube].Row, seg];
                                    trial2 = mVAir[Tubes[tube].Row, seg];
						        }
						
					        }
					        else 
					        {
						        mdotA = airMassflow[Tubes[tube].Row, seg];
						        mdotB = airMassflow[Tubes[tube].Row, seg];
						        hrA = airHumidityRatio[Tubes[tube].Row, seg];
						        hrB = airHumidityRatio[Tubes[tube].Row, seg];	
						        hairA = airEnthalpy[Tubes[tube].Row, seg];
						        hairB = airEnthalpy[Tubes[tube].Row, seg];
                                trial1 = mVAir[Tubes[tube].Row, seg];
                                trial2 = mVAir[Tubes[tube].Row, seg];
					        }
                            element = ((int)Tubes[tube].Direction == 
                                (int)HXTubeDirection.InScreen) ? NSegs - seg + 1 : seg;
                            // MassflowRateAir is the mean of the two rows and VAir the mean of
                            // their velocities, while humidity ratio and enthalpy are
                            // mass-weighted, matching the mixing in SuccessiveAirSide.
                            Tubes[tube].Segments[element].MassflowRateAir = 0.5 * (mdotA + mdotB);
                            Tubes[tube].Segments[element].HRAirIn = ((mdotA * hrA + mdotB * hrB)/(mdotA + mdotB));
                            Tubes[tube].Segments[element].hAirIn = ((mdotA * hairA + mdotB * hairB)/(mdotA + mdotB));
                            Tubes[tube].Segments[element].VAir = 0.5*(trial1+trial2);
                            // Only the two convergent cases write to the text file, one VAir value
                            // per line in tube and segment order.
                            Initial.WriteLine(Tubes[tube].Segments[element].VAir.ToString());
                        }
                    }
                    break;
                
                // The divergent layout blends rows Row - 1 and Row for even columns instead, and
                // row 1 of an even column uses its own row.
                case (int)TubeConfiguration.StaggeredDivergent:          
                    for (tube = 1; tube <= NTubes; tube++)
                    {
                        for (seg = 1; seg <= NSegs; seg++)
                        {
					        if ((Tubes[tube].Col) % 2 == 0) // Specific for second column of tubes (one more for Col 1)
					        {
						        // this is even row - use section here
						        if ((Tubes[tube].Row) > 1) // this is not the last tube
						        {
							        mdotA = airMassflow[Tubes[tube].Row - 1, seg];
							        mdotB = airMassflow[Tubes[tube].Row, seg];		
							        hrA = airHumidityRatio[Tubes[tube].Row - 1, seg]; 
							        hrB = airHumidityRatio[Tubes[tube].Row, seg]; 
							        hairA = airEnthalpy[Tubes[tube].Row - 1, seg]; 
							        hairB = airEnthalpy[Tubes[tube].Row, seg]; 
                                    trial1 = mVAir[Tubes[tube].Row - 1, seg];   
                                    trial2 = mVAir[Tubes[tube].Row, seg];
						        }
						        else 
						        {
							        mdotA = airMassflow[Tubes[tube].Row, seg];
							        mdotB = airMassflow[Tubes[tube].Row, seg];
							        hrA = airHumidityRatio[Tubes[tube].Row, seg];
							        hrB = airHumidityRatio[Tubes[tube].Row, seg];	
							        hairA = airEnthalpy[Tubes[tube].Row, seg];
							        hairB = airEnthalpy[Tubes[tube].Row, seg];
                                    trial1 = mVAir[Tubes[tube].Row, seg];
                                    trial2 = mVAir[Tubes[tube].Row, seg];
						        }
						
					        }
					        else 
					        {
						        mdotA = airMassflow[Tubes[tube].Row, seg];
						        mdotB = airMassflow[Tubes[tube].Row, seg];
						        hrA = airHumidityRatio[Tubes[tube].Row, seg];
						        hrB = airHumidityRatio[Tubes[tube].Row, seg];	
						        hairA = airEnthalpy[Tubes[tube].Row, seg];
						        hairB = airEnthalpy[Tubes[tube].Row, seg];
                                trial1 = mVAir[Tubes[tube].Row, seg];
						        trial2 = mVAir[Tubes[tube].Row, seg];
					        }
                            element = ((int)Tubes[tube].Direction == 
                                (int)HXTubeDirection.InScreen) ? NSegs - seg + 1 : seg;
                            Tubes[tube].Segments[element].MassflowRateAir = (0.5 * (mdotA + mdotB));
                            Tubes[tube].Segments[element].HRAirIn = ((mdotA * hrA + mdotB * hrB)/(mdotA + mdotB));
                            Tubes[tube].Segments[element].hAirIn = ((mdotA * hairA + mdotB * hairB)/(mdotA + mdotB));
                            Tubes[tube].Segments[element].VAir = 0.5*(trial1+trial2);
                        }
                    }
                    break;

                default:
                    break;
            } // Config type
            
            // The writer is closed after the switch for every layout, so the file is created even
            // when no line was written to it.
            Initial.Close();
            Trace.WriteLineIf(TraceDetails.TraceInfo, "InitializeAirSide : Exit");
        }

        // Compute the normalized heat flux distribution
        protected void CalcHeatConduction(ConductionGridGEN grid, int FinNum, string str_Temp, string str_flux, double [,,]Cuts_Array, int Tube)
        {
            // The four grid calls share the same grid object, tube list, X and Y grid counts per
            // segment and segment count, and run in a fixed order: wall temperatures, conduction
            // solve with the cut array, flux, then fin efficiency for Tube.
            int config = mTFGeometryData.Configuration;
            int finRow = FinNum;
           
            // Conduction model solver
            // Passes by references...control given to grid collection
            // Temperatures and distrubution updated on the grid collection
            grid.AssignTWall(mHXData, mTubes, finRow, mHXData.TubeFinGeometryData.XGridPerSegment, mHXData.TubeFinGeometryData.YGridPerSegment, NSegs);
            grid.ConductionSolver_JAGGED_CUT_CONTACT(mHXData, mTubes, mHXData.TubeFinGeometryData.XGridPerSegment, mHXData.TubeFinGeometryData.YGridPerSegment, finRow, str_Temp, NSegs, Cuts_Array);
            grid.GetFlux(mHXData, mTubes, mHXData.TubeFinGeometryData.XGridPerSegment, mHXData.TubeFinGeometryData.YGridPerSegment, finRow, str_flux, NSegs, Cuts_Array);
            grid.GetFinEfficiency(mHXData, mTubes, Tube, finRow, mHXData.TubeFinGeometryData.XGridPerSegment, mHXData.TubeFinGeometryData.YGridPerSegment);
        }
    
        protected virtual void TrackTubeDirection()
        {
            int i;
            // tuberef lives outside the loops, so a junction with no -1 tube would reuse the
            // previous junction's value; ValidateJTA rejects such junctions before calling this
            // method.
            int tuberef = 0;
            int mx = 0;
            int summer;
            
            // if I don't start with an incorrect direction, get stuck in an
            // infinite loop...
            do
            {
                // Junctions are processed in index order, so a junction whose feeding tube only
                // gets its direction from a later junction resolves on a following pass, and the
                // loop repeats until all tubes are set.
                mx++;

                // Each junction gives every receiving tube the negated direction of its feeding
                // tube, so flow reverses at each bend: a feeding direction of 1 makes the
                // receiving tubes -1.
                for (i = 1; i <= NJunctions; i++)                
                {
                    for (int j = 1; j <= NTubes; j++)
                    {
                        // If several tubes feed one junction, the last one in tube order sets the
                        // reference direction.
                        if (mJTA[i, j] == -1)
                        {
                            tuberef = (int)Tubes[j].Direction;
                        }
                    }         

                    for (int j = 1; j <= NTubes; j++)
                    {
                        if (mJTA[i, j] == 1)
                        {
                            Tubes[j].Direction = (HXTubeDirection)( -  tuberef);
                        }
                    }         
                }

                // summer adds the absolute direction of each tube, counting each plugged tube as
                // 1; the loop stops once the sum reaches NTubes, or after more than NTubes passes.
                summer = 0;
                for (int j = 1; j <= NTubes; j++)
                {
                    if (Tubes[j].TubeType == HXTubeEndHeaderType.PluggedUnused)
                        summer += System.Math.Abs(1);
                    else
                        summer += System.Math.Abs((int)Tubes[j].Direction);
                }
    
            } while ((summer < NTubes) && (mx <= NTubes));

            // Running out of passes means some tube never received a nonzero direction, for
            // example a tube no feeding tube reaches; this is reported as an exception.
            if (mx > NTubes)
            {
                throw new ApplicationException("Error tracking tube direction");
            }
        }

        #endregion

    }

} // End namespace
