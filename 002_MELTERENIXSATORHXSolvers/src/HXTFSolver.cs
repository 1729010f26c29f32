/*
 * Models the air side of a tube-fin coil for derived solvers that handle the refrigerant side.
 * SetCoilInputs copies the coil data into fields, and CreateHX builds one tube object per tube
 * from a shared input template. ValidateJTA checks the junction-tube table mJTA, propagates flow
 * directions and gives each tube its row and column; CalculateBendRadius and both air passes read
 * those, so it must run first. CalculateDimensions fills the areas that CalculateAirHTCDP passes
 * to the correlations. InitializeAirSide loads the inlet air into the segments, and
 * SuccessiveAirSide carries each tube's leaving air into the tubes behind it, returning a
 * normalized residual.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using MELTEREN.HX;

using System.Diagnostics;
using MELTEREN.IXSATOR;
using MELTEREN.IXSATOR.Common;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.IXSATOR.HXSolvers.Properties;
using MELTEREN.Units;
using MELTEREN.Fluids;
using System.IO;


namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Base class of the tube-fin solvers: assigns the coil inputs, builds the tubes, computes the
    /// dimensions and air-side coefficients, and marches the air through the coil between the
    /// refrigerant-side passes of the derived solvers.
    /// </summary>
    public class HXTFSolver : HXSolver
    {
        #region member data
        /// <summary>
        /// Filled by AssignGeometryData after the per-tube tables are prepared. Most geometry reads
        /// in this class go through this field, but CalculateDimensions takes the average OD and ID
        /// from mHXData's tables and only the per-tube wall thickness from this one.
        /// </summary>
        protected HXTubeFinGeometryData mTFGeometryData;    // cast of the base class geometry data

        #region Fluid Air Equation Solver

        protected int mGenSolInnerLoopMax = 10;
        protected int mGenSolOuterLoopMax = 20;
        protected double mGenSolNRTolerance = 1e-4;
        protected double mGenSolDPBase1 = 10;
        protected double mGenSolDPBase2 = 20;

        #endregion

        protected double mAirPreviousExecDeltaT = 0.0;                // air residual of the last completed run
        protected double mAirPreviousExecStagnantTubeDeltaT = 0.0;    // the same for tubes without refrigerant flow
        #endregion

        /// <summary>
        /// Constructor
        /// </summary>
        public HXTFSolver()
        {
        }

        /// <summary>
        /// Creates the individual tube objects.
        /// </summary>
        protected override void CreateHX() 
        {
            // Rows times columns is the full tube grid; only this count is compared with the
            // existing list to decide whether the list is rebuilt.
            int totalTubes = mHXData.TubeFinGeometryData.NRows * mHXData.TubeFinGeometryData.NColumns;

            // An existing list of the right length is reused and its entries replaced by the loop
            // below. A new list is sized by mTotalTubes, which AssignGeometryData takes from
            // hxData.TotalTubes.
            if (mTubes == null || this.Tubes.Count != totalTubes)
            {
                mTubes = new TubeList(mTotalTubes);

            }
            // One template holds the coil-wide values: property objects, correlations,
            // resistances, tube sizes and conductivities. Each tube is handed its own Clone of it
            // inside the loop rather than the template itself.
            HXTubeSegmentInputData Inputs = new HXTubeSegmentInputData();
            Inputs.AirProperties = mDryAirProps;
            Inputs.RefrigerantProperties = mBriterioProps;
            Inputs.Correlations = mCorrelations;
            Inputs.FinContactResistance = mFinData.ContactResistance;
            Inputs.FoulingResistance = mHXData.MaterialData.FoulingResistance;
            Inputs.TubeID = mTFGeometryData.TubeID;
            Inputs.TubeOD = mTFGeometryData.TubeOD;
            Inputs.TubeThermalConductivity = mHXData.MaterialData.TubeThermalConductivity;
            Inputs.TubeLength = mTFGeometryData.TubeLength;
            // The application data stores the property library as an integer, so it is cast to the
            // fluid library enum that the segments expect.
            Inputs.PropertyLibraryName = (MELTEREN.Fluids.LibraryName)mHXData.ApplicationData.PropertyLibraryType;

            //Conduction
            Inputs.FinThermalConductivity = mHXData.MaterialData.FinThermalConductivity;

            //Internal Refrigerant Properties
            Inputs.Refrigerant = this.mTubeFluid;
            Inputs.SecondaryFluid = this.mShellFluid;

            //Critical Point Data , added since BRITERIOProps.rhoc returns 0 for G/L whereas for CO2 returns the required value
            Inputs.rhoCrit = mBriterioProps.rhoc(this.mTubeFluid);
            // Critical pressure and temperature of the tube fluid are taken once here, so no
            // segment has to ask the property library for them again.
            Inputs.PCrit = mBriterioProps.Pc(this.mTubeFluid);
            Inputs.TCrit = mBriterioProps.Tc(this.mTubeFluid);


            // Kept as the concrete type because the loop calls HXGTFTube members such as
            // SetTFTubeInputs and TubeType through it, while Tubes[i] is used for the shared tube
            // interface.
            HXGTFTube t = null;

            // Tubes are numbered from 1 to mTotalTubes, matching the 1-based columns of mJTA and
            // the per-tube tables.
            for (int i = 1; i <= this.mTotalTubes; i++)
            {
                // The clone is made per tube so that each tube, and the segments it feeds, holds
                // its own input object.
                IHXTFSegmentInputData senInputs = (IHXTFSegmentInputData)Inputs.Clone();

                t = new HXGTFTube();
                this.Tubes[i] = t;
                this.Tubes[i].Index = i;

                // Initialize creates the tube's NSegments segments of the solver's segment type;
                // it runs before SetTFTubeInputs so that there are segments for the inputs to
                // reach.
                this.Tubes[i].Initialize(mHXData.TubeFinGeometryData.NSegments, this.SegmentType);

                t.SetTFTubeInputs(senInputs);
                t.TraceDetails = this.TraceDetails;

                // The header type comes from the tube connection data by tube number. A plugged,
                // unused tube is marked inactive and given a fixed InScreen direction, so the
                // second law check skips it and TrackTubeDirection counts it as already set.
                t.TubeType = mHXData.TubeConnections.GetTubeType(i);
                if (t.TubeType == HXTubeEndHeaderType.PluggedUnused)
                {
                    t.Direction = HXTubeDirection.InScreen;
                    t.IsActive = false;
                }

            }
        }

        /// <summary>
        /// Set the base inputs for Coil.  The cooling coil specific inputs are contained in this interface.
        /// </summary>
        /// <param name="inputs">The desired coil configuration.</param>
        public override void SetCoilInputs(IHXData inputs)
        {
            

            // mInputsAssigned is false while inputs are being assigned and turns true only if every step
            // succeeds; any exception leaves it false.
            this.mInputsAssigned = false;

            // The cast fails with an InvalidCastException for any IHXData that is not an HXData,
            // before any field is changed except mInputsAssigned.
            this.mHXData = (HXData)inputs;
            // Geometry comes first: AssignAirSideData sizes its arrays from mTFGeometryData, which
            // this call creates.
            this.AssignGeometryData(mHXData);
            // A failed property library setup stops the assignment with both configured paths in
            // the message; mInputsAssigned stays false.
            if (!this.AssignLibraryPaths(mHXData))
            {
                throw new ApplicationException("Failed to initialize BRITERIOProps with paths : " + mHXData.LibraryPaths.PropertyLibraryPath + "\n Data Path = " + mHXData.LibraryPaths.PropertyLibraryDataPath);
            }
            // Fin data is assigned before the correlations, and the air side arrays after the
            // geometry, so each step finds the fields it reads already filled.
            this.AssignFinData(mHXData);
            this.AssignAirSideData(mHXData);
            // Correlation setup reports failure through its return value and ErrorMessage; that
            // message is appended to the exception text.
            if (!this.AssignHTCDPVFData(mHXData))
            {
                throw new ApplicationException("Error initializing correlations." + System.Environment.NewLine + this.ErrorMessage);
            }

            // Material data and streams are the last inputs; the flag is set only after both
            // return.
            this.AssignMaterialData(mHXData);
            this.AssignStreams(mHXData);
            // Turns true only when every step above has returned without an exception.
            this.mInputsAssigned = true;
        }
       
        

        /// <summary>
        /// Assign the input data pertaining to the geometry (like  number of tubes, number of segments per tube, tube spacings etc)
        /// </summary>
        /// <param name="hxData"></param>
        protected override void AssignGeometryData(HXData hxData)
        {
            // Coil data read from a file has only the single tube and fin sizes; the per-tube and
            // per-segment tables the solver reads are filled from them once.
            if (hxData.TubeFinGeometryData.TubeODs == null)
                HXTFConductionHelper.PrepareHXDataForConduction(hxData);
            // The clone is taken after PrepareHXDataForConduction, so the solver's copy carries
            // the per-tube ID and OD tables that CalculateAirHTCDP passes on.
            this.mTFGeometryData = (HXTubeFinGeometryData)hxData.TubeFinGeometryData.Clone();


            // The tube count comes from hxData.TotalTubes, not from rows times columns, and
            // CreateHX sizes a new tube list with it.
            this.mTotalTubes = hxData.TotalTubes;
            this.mTubeVerticalSpacing = this.mTFGeometryData.TubeVerticalSpacing;
            this.mTubeHorizontalSpacing = this.mTFGeometryData.TubeHorizontalSpacing;

            // The junction-tube table: mJTA[j, i] is -1 or 1 where tube i meets junction j, as
            // ValidateJTA and TrackTubeDirection read it.
            this.mJTA = hxData.JTA;
        }

        /// <summary>
        /// Assign the input data pertaining to the airside (velocities and temperatures that may be distributed).
        /// </summary>
        /// <param name="hxData"></param>
        protected override void AssignAirSideData(HXData hxData)
        {
            // The air side object keeps the inlet distributions; the arrays below receive copies
            // indexed from 1.
            this.mAirSideData = hxData.AirSideData;
            // The arrays get rows times columns plus one rows and NSegments plus one columns, so
            // index 0 is unused. The air passes read the first index as a row number from 1 to
            // NRows and the second as a segment number.
            int totalTubes = this.mTFGeometryData.NRows * this.mTFGeometryData.NColumns;
            this.mVAir = new double[totalTubes + 1, this.mTFGeometryData.NSegments + 1];
            this.mTAir = new double[totalTubes + 1, this.mTFGeometryData.NSegments + 1];
            this.mRHAir = new double[totalTubes + 1, this.mTFGeometryData.NSegments + 1];

            // Temperature, velocity and moisture are written straight into the solver's arrays by
            // the air side data object.
            hxData.AirSideData.GetAirTemperature(this.mTAir);
            hxData.AirSideData.GetAirVelocity(this.mVAir);
            hxData.AirSideData.GetAirMoisture(this.mRHAir);
        }

        /// <summary>
        /// Calculate and save the bend radius of each tube by using the geometry data
        /// </summary>
        protected override void CalculateBendRadius() 
        {
            // Start and end point coordinates of one bend, reset by each junction's scan only
            // where a matching tube is found.
            double xi = 0, yi = 0, xo = 0, yo = 0;
            int col_i, row_i, col_o, row_o;
            bool can_calculate_bendDP = false;
            // Bend pressure drop is worked out only if at least one of the liquid, two-phase and
            // vapor bend factors is nonzero; the radii below are computed either way.
            if (mHXData.BendDPData.RLFactor == 0.0 && mHXData.BendDPData.RTPFactor == 0.0 && mHXData.BendDPData.RVFactor == 0.0) can_calculate_bendDP = false;
            else can_calculate_bendDP = true;
            
            // The flag is given to every tube, so all tubes share one setting.
            for (int i = 1; i <= NTubes; i++) this.Tubes[i].ShouldCalculateBendDP = can_calculate_bendDP;

            // Each junction is scanned twice: first for the coordinates of its feeding and fed
            // tubes, then to store the radius on the feeding tubes.
            for (int j = 1; j <= NJunctions; j++) 
            {
                for (int i = 1; i <= NTubes; i++) 
                {
                    // mJTA[j, i] == -1 marks tube i as feeding junction j and 1 marks it as fed from
                    // j; the last matching tube of each kind supplies the bend end points.
                    if (mJTA[j, i] == -1) 
                    {
                        // x grows by one horizontal spacing per column, starting at 0 for column
                        // 1. y counts rows up from the bottom, so row NRows sits at 0.
                        row_i = this.Tubes[i].Row;
                        col_i = this.Tubes[i].Col;
                        xi = (col_i - 1) * mTubeHorizontalSpacing;
                        // Configurations 1 and 5 move even columns down by half a vertical spacing
                        // and configuration 2 moves them up. For NRows 4, row 1 and spacing 0.025
                        // m, y is 0.075 m in configuration 0 and 0.0625 m in an even column of
                        // configuration 1. Any other configuration value leaves y as it was.
                        switch (mTFGeometryData.Configuration)
                        {
                            case 0:
                                yi = (NRows - row_i) * mTubeVerticalSpacing;
                                break;
                            case 1:
                            case 5:
                                if (this.Tubes[i].Col % 2 == 0)
                                {
                                    yi = (NRows - row_i - 0.5) * mTubeVerticalSpacing;
                                }
                                else
                                {
                                    yi = (NRows - row_i) * mTubeVerticalSpacing;
                                }
                                break;
                            case 2:
                                if (this.Tubes[i].Col % 2 == 0)
                                {
                                    yi = (NRows - row_i + 0.5) * mTubeVerticalSpacing;
                                }
                                else
                                {
                                    yi = (NRows - row_i) * mTubeVerticalSpacing;
                                }
                                break;
                        }
                    }
                    if (mJTA[j, i] == 1) 
                    {
                        // The fed tube's end point uses the same row and column rules as the
                        // feeding tube above, so both points share one frame.
                        row_o = this.Tubes[i].Row;
                        col_o = this.Tubes[i].Col;
                        xo = (col_o - 1) * mTubeHorizontalSpacing;

                        switch (mTFGeometryData.Configuration)
                        {
                            case 0:
                                yo = (NRows - row_o) * mTubeVerticalSpacing;
                                break;
                            case 1:
                            case 5:
                                if (this.Tubes[i].Col % 2 == 0)
                                {
                                    yo = (NRows - row_o - 0.5) * mTubeVerticalSpacing;
                                }
                                else
                                {
                                    yo = (NRows - row_o) * mTubeVerticalSpacing;
                                }
                                break;
                            case 2:
                                if (this.Tubes[i].Col % 2 == 0)
                                {

                                    yo = (NRows - row_o + 0.5) * mTubeVerticalSpacing;
                                }
                                else
                                {
                                    yo = (NRows - row_o) * mTubeVerticalSpacing;
                                }
                                break;
                        }
                    }
                }
                for (int i = 1; i <= NTubes; i++) 
                {
                    if (mJTA[j, i] == -1) 
                    {
                        // The radius is half the straight distance between the two tube centers.
                        // Two tubes in one column on neighboring rows give half the vertical
                        // spacing. Every feeding tube of the junction gets the radius from the
                        // last matching pair of points.
                        this.Tubes[i].BendRadius = 0.5 * Math.Sqrt(Math.Pow((xi - xo), 2) + Math.Pow((yi - yo), 2));
                    }
                }
            }
            // Outlet tubes are fed from a junction but feed none, so their radius is set to zero
            // whatever the loop left. The stream list is 0-based while tube numbers start at 1.
            for (int j = 0; j < NOutletStreams; j++) 
            {
                this.Tubes[mOutletStreams[j].TubeNumber].BendRadius = 0;
            }
        }

        /// <summary>
        /// Calculate the air side HTC,airside DP, fin efficiency.
        /// </summary>
        protected override void CalculateAirHTCDP() 
        {
            #region locals
            // Air properties for the whole coil, filled once from a single state.
            double rhoAir = 0, kAir = 0, muAir = 0, cpAir = 0;
            double[,] HTCs, vairsegs, FEs;
            MELTEREN.IXSATOR.Correlations.AirHTCDPInputs inputs = new MELTEREN.IXSATOR.Correlations.AirHTCDPInputs();
            #endregion

            #region Collect Airside Properties from tube objects
            // The state of the first row and segment at the inlet face stands for the whole coil
            // in the property call, with the pressure from the air side data.
            double T = this.mTAir[1, 1];
            double P = mAirSideData.Pressure;
            double RH = this.mRHAir[1, 1];
            // Returns density, specific heat, conductivity and viscosity through the ref
            // arguments, which are then copied into the correlation inputs.
            this.GetSecondaryFluid_TransTPRH(this.mShellFluid, T, P, RH, ref rhoAir, ref cpAir, ref kAir, ref muAir);
            inputs.AirConductivity = kAir;
            inputs.AirDensity = rhoAir;
            inputs.AirSpecificHeat = cpAir;
            inputs.AirViscosity = muAir;
            #endregion

            #region Collect other inputs
            // Tube-bank geometry and fin pattern sizes used by the air-side correlations.
            inputs.Rows = mTFGeometryData.NRows;
            inputs.Columns = mTFGeometryData.NColumns;
            inputs.Segments = this.NSegs;
            inputs.TotalTubes = mHXData.TotalTubes;
            inputs.TubeOD = mTFGeometryData.TubeOD;
            inputs.TubeLength = mTFGeometryData.TubeLength;
            inputs.TubeVerticalSpacing = mTFGeometryData.TubeVerticalSpacing;
            inputs.TubeHorizontalSpacing = mTFGeometryData.TubeHorizontalSpacing;
            inputs.TubeConfiguration = mTFGeometryData.Configuration;
            inputs.FinType = mFinData.FinType;
            inputs.FinSpacing = mFinData.FinSpacing;
            inputs.FinThickness = mFinData.FinThickness;
            inputs.FinPatternDepth = mFinData.FinPatternDepth;
            inputs.FinProjectedLength = mFinData.FinProjectedLength;
            inputs.LouverPitch = mFinData.LouverPitch;
            inputs.LouverHeight = mFinData.LouverHeight;
            inputs.SlitCount = mFinData.SlitCount;
            inputs.SlitHeight = mFinData.SlitHeight;
            inputs.SlitWidth = mFinData.SlitWidth;
            inputs.WireDiameter = mFinData.WireDiameter;
            // These areas and the face and free-flow areas are set by CalculateDimensions, so it
            // must have run before this method.
            inputs.FinArea = this.mSecondaryHTArea;
            inputs.FinHeight = this.mFinHeight;
            inputs.TubeArea = this.mAirHTArea;
            inputs.MinimumFreeFlowArea = this.mMinFreeFlowArea;

            inputs.FaceArea = this.mCoilFaceArea;
            #endregion

            // 1-based tables of coefficient, segment velocity and fin efficiency per tube and
            // segment; row and column 0 stay unused.
            HTCs = new double[NTubes + 1, NSegs + 1];
            vairsegs = new double[NTubes + 1, NSegs + 1];
            FEs = new double[NTubes + 1, NSegs + 1];

            // The average inlet velocity from CalculateDimensions goes along with the per-segment
            // velocities below.
            inputs.AirAvgVelocity = this.mAvgAirInletV;
            inputs.TubeIDs = mTFGeometryData.TubeIDs;
            inputs.TubeODs = mTFGeometryData.TubeODs;

            // Segment velocities were set by InitializeAirSide, so that pass has to come first.
            for (int i = 1; i <= NTubes; i++)
            {
                for (int s = 1; s <= NSegs; s++)
                {
                    vairsegs[i, s] = Tubes[i].Segments[s].VAir;
                }
            }
            // The coil air pressure drop is computed from the segment velocities before the
            // coefficients.
            mAirADP = mCorrelations.GetAirDP(inputs, vairsegs);

            #region AHTC

            // The correlation writes one coefficient per tube and segment into HTCs; the check
            // below looks only at the first entry.
            mCorrelations.GetAirHTC(inputs, vairsegs, HTCs);

            // sanity check for super silly input values
            if (HTCs[1, 1] <= 0 || double.IsNaN(HTCs[1, 1])) throw new ApplicationException(Resources.ERRMSG_ZERONAN_AIRHTC); 

            #endregion

            #region fin effectiveness
            // Fin efficiency gets its own input object with the geometry and both material
            // conductivities.
            FinEfficiencyInputs finEfficiencyInputs = new FinEfficiencyInputs();
            finEfficiencyInputs.FinCollarType = this.mFinData.CollarType;
            finEfficiencyInputs.FinHasHoles = this.mFinData.HasHoles;
            finEfficiencyInputs.Columns = mTFGeometryData.NColumns;
            finEfficiencyInputs.FinPatternDepth = this.mFinData.FinPatternDepth;
            finEfficiencyInputs.FinProjectedLength = this.mFinData.FinProjectedLength;
            finEfficiencyInputs.FinSpacing = this.mFinData.FinSpacing;
            finEfficiencyInputs.FinThickness = this.mFinData.FinThickness;
            finEfficiencyInputs.FinType = this.mFinData.FinType;
            finEfficiencyInputs.Refrigerant = (int)mTubeFluid;
            finEfficiencyInputs.Rows = mTFGeometryData.NRows;
            finEfficiencyInputs.TubeConfiguration = mTFGeometryData.Configuration;
            finEfficiencyInputs.TubeHorizontalSpacing = mTFGeometryData.TubeHorizontalSpacing;
            finEfficiencyInputs.TubeID = mTFGeometryData.TubeID;
            finEfficiencyInputs.TubeLength = mTFGeometryData.TubeLength;
            finEfficiencyInputs.TubeOD = mTFGeometryData.TubeOD;
            finEfficiencyInputs.TubeVerticalSpacing = mTFGeometryData.TubeVerticalSpacing;
            finEfficiencyInputs.HXType = 0; //for condenser
            finEfficiencyInputs.FinThermalConductivity = mMaterialData.FinThermalConductivity;
            finEfficiencyInputs.TubeThermalConductivity = mMaterialData.TubeThermalConductivity;
            finEfficiencyInputs.TubeArea = this.mAirHTArea;
            finEfficiencyInputs.FinArea = this.mSecondaryHTArea;
            finEfficiencyInputs.Segments = NSegs;

            // The fin efficiency correlation is chosen from the fin data before use; failure stops
            // the solve with an exception.
            if (!mCorrelations.InitializeFinEfficiency(mFinData))
                throw new ApplicationException("Failed to initialize fin efficiency correlation");

            // Efficiencies depend on the dry coefficients just computed, so this call must follow
            // GetAirHTC.
            mCorrelations.GetFinEfficiency(finEfficiencyInputs, HTCs, FEs);
            // Each segment receives its fin effectiveness and dry air coefficient from the same
            // tube and segment position.
            for (int i = 1; i <= NTubes; i++) {
                for (int s = 1; s <= NSegs; s++) {
                    Tubes[i].Segments[s].FinEffectiveness = FEs[i, s];
                    Tubes[i].Segments[s].AHTC = HTCs[i, s];
                }
            }
            #endregion

            #region AWetHTC
            // The wet-surface coefficients from the condensate of the last pass; the moist-air pass
            // of the derived solvers gives them to the segments that formed condensate.
            if (mShellFluid == Refrigerant.MoistAir && mHXData.HTCData.AWetCorrelationType != HX.HXCorrelationTypes.UserSupplied)
            {
                // Condensate per segment comes from the segments themselves, so on the first run
                // it holds whatever the segments were initialized with.
                double[,] wetHTCs = new double[NTubes + 1, NSegs + 1], condensate = new double[NTubes + 1, NSegs + 1];
                for (int i = 1; i <= NTubes; i++)
                    for (int s = 1; s <= NSegs; s++)
                        condensate[i, s] = Tubes[i].Segments[s].Condensate;
                // The wet correlation fills wetHTCs from the same inputs and velocities plus the
                // condensate table.
                mCorrelations.GetAirWetHTC(inputs, vairsegs, wetHTCs, condensate);
                for (int i = 1; i <= NTubes; i++)
                    for (int s = 1; s <= NSegs; s++)
                        Tubes[i].Segments[s].AWetHTC = wetHTCs[i, s];
            }
            #endregion
        }

        /// <summary>
        /// Calculate the coil dimensions: tube and fin areas, free flow area, face area and the averaged inlet air conditions.
        /// </summary>
        protected override void CalculateDimensions()
        {            
            // Fin pitch, fin ratio and bare tube area per tube, and the fin count per tube.
            double finPitch, finRatio, baseArea;
            int i, j, numberFins;
            double l, diagonalPitch, holeArea, wavyFinLength, wavesPerWidth, waveLength;
            // Stays 0 unless the fin-area switch below reaches a listed case, and every segment
            // receives this value.
            double tubeFinRatio = 0;
            // Mean tube OD over all tubes from mHXData's per-tube table; the averages below divide
            // each term by NTubes as they add.
            double avgTubeOD = 0;
            int a;

            // average tube OD
            for (a = 1; a <= NTubes; a++)
                avgTubeOD += mHXData.TubeFinGeometryData.TubeODs[a] / NTubes;

            // average cross section of the tube OD
            double tubeCrossSection = 0;
            // Mean outer cross-section of a tube. An OD of 9.52 mm gives 0.25 pi 0.00952^2, about
            // 7.12e-5 m2.
            for (a = 1; a <= NTubes; a++)
                tubeCrossSection += 0.25 * Math.PI * Math.Pow(mHXData.TubeFinGeometryData.TubeODs[a], 2) / NTubes;

            // average tube ID
            double avgTubeID = 0;
            // Mean tube ID, used below for the tube wall volume.
            for (a = 1; a <= NTubes; a++)
                avgTubeID += mHXData.TubeFinGeometryData.TubeIDs[a] / NTubes;

            // tube axial length
            l = mTFGeometryData.TubeLength;

            // The bare tube area
            baseArea = Math.PI * avgTubeOD * l;

            // Effective Fin Spacing
            double FR = mFinData.FinSpacing;
            // PF is the fin thickness; fin spacing plus thickness gives the pitch.
            double PF = mFinData.FinThickness;
            // With spacing 1.8 mm and thickness 0.12 mm the pitch is 1.92 mm, and a 1 m tube holds
            // 520 whole fins after the integer cast below truncates 520.8.
            finPitch = FR + PF;

            // the number of fins per tube
            numberFins = (int)(l / finPitch);

            // tube area not covered by the fins
            mAirHTArea = Math.PI * avgTubeOD * (l - numberFins * PF) * NTubes;

            // coil width and height
            mFinDepth = NCols * mTubeHorizontalSpacing;
            // Fin block height and depth are rows times vertical spacing and columns times
            // horizontal spacing.
            mFinHeight = NRows * mTubeVerticalSpacing;
            // Volume of the fin block: depth times height times tube length.
            mCoilVolume = mFinDepth * mFinHeight * l;

            // Face area of one row over one segment length; multiplied by a cell's velocity it
            // gives that cell's volume flow.
            double areaPerSegment = mTFGeometryData.TubeVerticalSpacing * l / NSegs;
            // Summed over the inlet face cells in the averaging loop below.
            double airVolumeFlow = 0;

            // face area
            mCoilFaceArea = l * NRows * mTFGeometryData.TubeVerticalSpacing;

            // Each tube's wall: tube length times mean-ID circumference times wall thickness.
            mTubeMatlVolume = 0;
            // A tube 1 m long with ID 8.9 mm and OD 9.52 mm adds 1 times 0.0089 pi times 0.00031,
            // about 8.67e-6 m3.
            for (a = 1; a <= NTubes; a++)
                mTubeMatlVolume += l * avgTubeID * Math.PI * 0.5 * (mTFGeometryData.TubeODs[a] - mTFGeometryData.TubeIDs[a]);

            // The fin metal is the thickness share of each pitch times the fin block volume; 0.12
            // mm over a 1.92 mm pitch gives 0.0625 of it.
            mFinMatlVolume = mFinData.FinThickness * (1.0 / (mFinData.FinThickness + mFinData.FinSpacing)) * mTFGeometryData.TubeLength * mFinHeight * mFinDepth;

            #region minimum free flow area
            // Gap along the diagonal between staggered tubes: the diagonal pitch minus the OD,
            // reduced by the share of tube length that the fins cover (PF times the fin count over
            // l).
            double diagonalGap = Math.Sqrt(Math.Pow(mTubeVerticalSpacing / 2, 2) + mTubeHorizontalSpacing * mTubeHorizontalSpacing) - avgTubeOD - (mTubeVerticalSpacing - avgTubeOD) * PF * numberFins / l;
            // The same reduction applied to the straight gap between tubes in one column.
            double transverseGap = mTubeVerticalSpacing - avgTubeOD - (mTubeVerticalSpacing - avgTubeOD) * PF * numberFins / l;
            double halfGap = transverseGap / 2;
            // The smaller of the transverse gap and twice the diagonal gap.
            double minGap = 2 * halfGap < 2 * diagonalGap ? 2 * halfGap : 2 * diagonalGap;
            // Configuration 0 has one transverse gap per row (mFinHeight over the spacing equals
            // NRows). Other configurations use the smaller gap for all but one row and the
            // transverse gap for the last.
            if (mTFGeometryData.Configuration == 0)
                mMinFreeFlowArea = transverseGap * l * mFinHeight / mTubeVerticalSpacing;
            else
                mMinFreeFlowArea = ((mFinHeight / mTubeVerticalSpacing - 1) * minGap + transverseGap) * l;
            #endregion

            #region average inlet air conditions
            // Averages are taken over the inlet face only: rows 1 to NRows and all segments of the
            // air arrays.
            double sumV = 0, sumT = 0, sumRH = 0;
            for (i = 1; i <= NRows; i++)
            {
                for (j = 1; j <= NSegs; j++)
                {
                    sumV += mVAir[i, j];
                    sumT += mTAir[i, j];
                    sumRH += mRHAir[i, j];
                    // Two rows and two segments at 2 m/s, with spacing 0.025 m and l 1 m, give 4
                    // cells of 0.0125 m2, so 0.1 m3/s.
                    airVolumeFlow += areaPerSegment * mVAir[i, j];
                }
            }
            // Each row-segment cell counts the same in the averages, regardless of its velocity.
            double cellCount = NRows * NSegs;
            mAvgAirInletV = sumV / cellCount;
            mAvgAirInletTemperature = sumT / cellCount;
            mAvgAirInletRH = sumRH / cellCount;
            mAirVolumeFlowRate = airVolumeFlow;
            // For humid air the flow is rescaled by the inlet density at 101325 Pa over the fixed
            // constant in this line; the air side pressure is not used here. Other fluids keep the
            // actual volume flow.
            if (mShellFluid == Refrigerant.HumidAir)
            {
                double rhoAir = mDryAirProps.rho_TPRH(mAvgAirInletTemperature, 101325, mAvgAirInletRH, UnitSystem.SI);
                mAirStdVolumeFlowRate = mAirVolumeFlowRate * rhoAir / 1.19409;
            }
            else
            {
                mAirStdVolumeFlowRate = mAirVolumeFlowRate;
            }
            #endregion

            #region plain fin areas
            // ARI 410 areas are computed only for FinType 0; other fin types set both to 0.
            if (mFinData.FinType == 0)
            {
                double tubeCount = mTFGeometryData.NColumns * mTFGeometryData.NRows;
                // finnedTubeCount equals tubeCount, so the third term of finAreaPerFin is zero and
                // the collar length only enters mARI410Ap.
                double finnedTubeCount = tubeCount;
                double coilHeight = mTFGeometryData.NRows * mTFGeometryData.TubeVerticalSpacing;
                double coilDepth = mTFGeometryData.NColumns * mTFGeometryData.TubeHorizontalSpacing;
                // Unlike numberFins above, this fin count is not truncated to a whole number.
                double finsPerTube = mTFGeometryData.TubeLength / (mFinData.FinSpacing + mFinData.FinThickness);
                double collarLength;
                // Collar length is the fin thickness with no collar, the full fin spacing when
                // collars touch and half of it when they don't. Any other type falls back to the
                // thickness.
                switch ((FinCollarType)mFinData.CollarType)
                {
                    case FinCollarType.NoCollar:
                        collarLength = mFinData.FinThickness;
                        break;
                    case FinCollarType.CollarsTouching:
                        collarLength = mFinData.FinSpacing;
                        break;
                    case FinCollarType.CollarsNotTouching:
                        collarLength = mFinData.FinSpacing / 2;
                        break;
                    default:
                        collarLength = PF;
                        break;
                }
                double finAreaPerFin = coilHeight * coilDepth * 1e6 / 500000
                    - finnedTubeCount * 1e6 * (avgTubeOD + 2 * PF) * (avgTubeOD + 2 * PF) / 636688
                    + (avgTubeOD + 2 * PF) * (finnedTubeCount - tubeCount) * collarLength * 1e6 / 318344;
                // Fin area per fin times fins per tube gives the ARI 410 secondary area.
                mARI410As = finsPerTube * finAreaPerFin;
                // Primary area is the bare tube surface less the strip under each fin, scaled by
                // the constant in the expression.
                mARI410Ap = (tubeCount * avgTubeOD * l * 1e6 - tubeCount * finsPerTube * PF * 1e6 * (avgTubeOD - 2 * collarLength)) / 318344;
            }
            else
            {
                mARI410Ap = 0;
                mARI410As = 0;
            }
            #endregion

            #region fin area and fin ratio
            // Combinations not listed in these switches leave mSecondaryHTArea and mTotalHTArea at their previous values
            // and tubeFinRatio at 0.
            switch (mFinData.HasHoles)
            {
                case 0:
                    switch (mFinData.FinType)
                    {
                        case 0:
                        case 3:
                        case 4:
                            // Both faces of each fin over the full fin block, less the tube holes.
                            // With 520 fins, a 0.5 by 0.05 m block and 40 tubes of 7.12e-5 m2,
                            // that is 2 times 520 times (0.025 - 0.00285), about 23.0 m2.
                            mSecondaryHTArea = 2.0 * numberFins * (mFinDepth * mFinHeight - NTubes * tubeCrossSection);
                            mTotalHTArea = mAirHTArea + mSecondaryHTArea;
                            // The fin ratio is total air-side area over the bare outer surface of
                            // all tubes.
                            finRatio = mTotalHTArea / (NTubes * baseArea);
                            tubeFinRatio = finRatio;
                            break;
                        case 1:
                            // The wavy fin surface is longer than the depth: mFinDepth over mxf
                            // waves, each of length sqrt(mxf^2 + mpd^2).
                            wavesPerWidth = mFinDepth / mxf;
                            waveLength = Math.Sqrt(mxf * mxf + mpd * mpd);
                            wavyFinLength = wavesPerWidth * waveLength;
                            mSecondaryHTArea = 2.0 * numberFins * (wavyFinLength * mFinHeight - NTubes * tubeCrossSection);
                            mTotalHTArea = mAirHTArea + mSecondaryHTArea;
                            finRatio = mTotalHTArea / (NTubes * baseArea);
                            tubeFinRatio = finRatio;
                            break;
                    }
                    break;
                // Fins with holes subtract a hole area per tube of the diagonal pitch times the OD
                // plus the tube cross-section, and count half of it per tube.
                case 1:
                    switch (mFinData.FinType)
                    {
                        case 0:
                            // Distance between centers of neighboring tubes in staggered columns:
                            // half the vertical spacing across, one horizontal spacing along the
                            // air flow.
                            diagonalPitch = Math.Sqrt(Math.Pow(0.5 * mTubeVerticalSpacing, 2) + Math.Pow(mTubeHorizontalSpacing, 2));
                            holeArea = diagonalPitch * avgTubeOD + tubeCrossSection;
                            mSecondaryHTArea = 2.0 * numberFins * (mFinDepth * mFinHeight - 0.5 * NTubes * holeArea);
                            mTotalHTArea = mAirHTArea + mSecondaryHTArea;
                            finRatio = mTotalHTArea / (NTubes * baseArea);
                            tubeFinRatio = finRatio;
                            break;
                        case 1:
                            diagonalPitch = Math.Sqrt(Math.Pow(0.5 * mTubeVerticalSpacing, 2) + Math.Pow(mTubeHorizontalSpacing, 2));
                            holeArea = diagonalPitch * avgTubeOD + tubeCrossSection;
                            wavesPerWidth = mFinDepth / mxf;
                            waveLength = Math.Sqrt(mxf * mxf + mpd * mpd);
                            wavyFinLength = wavesPerWidth * waveLength;
                            mSecondaryHTArea = 2.0 * numberFins * (wavyFinLength * mFinHeight - 0.5 * NTubes * holeArea);
                            mTotalHTArea = mAirHTArea + mSecondaryHTArea;
                            finRatio = mTotalHTArea / (NTubes * baseArea);
                            tubeFinRatio = finRatio;
                            break;
                    }
                    break;
            }
            #endregion

            // All segments of all tubes receive the single coil-wide fin ratio.
            for (i = 1; i <= NTubes; i++)
            {
                for (j = 1; j <= NSegs; j++)
                {
                    Tubes[i].Segments[j].FinRatio = tubeFinRatio;
                }
            }

        }


        /// <summary>
        /// Check the JTA. Try to figure out missing inlets, if fails abort solution.
        /// </summary>
        /// <returns></returns>
        protected override bool ValidateJTA() 
        {
            // Plugged unused tubes count as assigned from the start and are never checked against
            // the table.
            bool[] tubeAssigned = new bool[NTubes + 1];
            for (int i = 1; i <= NTubes; i++) 
            {
                tubeAssigned[i] = false;
                if (this.Tubes[i].TubeType == HXTubeEndHeaderType.PluggedUnused) 
                {
                    tubeAssigned[i] = true;
                }
            }
            // Each inlet tube must appear exactly once as a feeder (-1) and each outlet tube
            // exactly once as fed (+1); anything else throws. The stream lists are 0-based.
            for (int i = 1; i <= NTubes; i++) 
            {
                for (int k = 1; k <= NInletStreams; k++) 
                {
                    if (i == mInletStreams[k - 1].TubeNumber) 
                    {
                        int instr = 0;
                        for (int j = 1; j <= NJunctions; j++)
                            if (mJTA[j, i] == -1) instr++;
                        if (instr != 1) throw new ApplicationException("Invalid JTA");
                        tubeAssigned[i] = true;
                    }
                }
                for (int k = 1; k <= NOutletStreams; k++) 
                {
                    if (i == mOutletStreams[k - 1].TubeNumber) 
                    {
                        int instr = 0;
                        for (int j = 1; j <= NJunctions; j++)
                            if (mJTA[j, i] == 1) instr++;
                        if (instr != 1) throw new ApplicationException("Invalid JTA. Outlet streams scan.");
                        tubeAssigned[i] = true;
                    }
                }
            }
            // Any tube that is neither plugged nor an inlet or outlet must have exactly one -1 and
            // exactly one +1 entry, that is, it passes flow from one junction to the next.
            for (int i = 1; i <= NTubes; i++) 
            {
                if (!tubeAssigned[i]) 
                {
                    int tstr = 0;
                    // Counters for -1 and +1 entries of the current tube.
                    long instr = 0, tinstr = 0;
                    for (int j = 1; j <= NJunctions; j++) 
                    {
                        if (mJTA[j, i] == -1) 
                            instr++;
                        else if (mJTA[j, i] == 1) 
                            tinstr++;
                    }
                    if (instr != 1 || tinstr != 1)
                        throw new ApplicationException("Invalid JTA. Second Scan");
                    else
                        tubeAssigned[i] = true;
                }
            }
            // Each junction needs at least one feeding and at least one fed tube, or the table is
            // rejected.
            for (int j = 1; j <= NJunctions; j++) 
            {
                int instr = 0;
                for (int i = 1; i <= NTubes; i++) 
                    if (mJTA[j, i] == -1) instr++;
                if (instr < 1) throw new ApplicationException("Invalid JTA");

                instr = 0;
                for (int i = 1; i <= NTubes; i++) 
                    if (mJTA[j, i] == 1) instr++;
                if (instr < 1) throw new ApplicationException("Invalid JTA");
            }

            #region Set up the tube directions and row/columns
            // Only the inlet tubes get directions from the streams; TrackTubeDirection derives all
            // others from the table.
            foreach (HXStream stream in mHXData.InletStreams)
                this.Tubes[stream.TubeNumber].Direction = stream.Direction;

            // Direction tracking comes before the row and column setup, which reads neither
            // directions nor the table.
            TrackTubeDirection();

            #region Setup Rows and Columns of tube - this will break if someone conceives of a non-rectilinear heat exchanger!!!
            // In configuration 5 each pair of columns holds 2 NRows - 1 tubes: NRows in the odd
            // column and one fewer in the even one.
            int O = 2 * NRows - 1; // need these when we are in a return bend config.
            for (int i = 1; i <= NTubes; i++) 
            {
                // The first NRows tubes are column 1, rows 1 to NRows, in every configuration.
                if (i <= NRows)
                {
                    this.Tubes[i].Col = 1;
                    this.Tubes[i].Row = i;
                }
                else
                {
                    if (mTFGeometryData.Configuration != 5) // everything but rbb
                    {
                        // Tubes fill columns in order: with NRows 4, tube 10 gets column 9 / 4 + 1
                        // = 3 and row 10 - 8 = 2.
                        this.Tubes[i].Col = (i - 1) / NRows + 1;
                        this.Tubes[i].Row = i - NRows * (this.Tubes[i].Col - 1);
                    }
                    else // rbb - complicated by having some of the inlets and outlets on the bottom
                    {
                        int P, Q;
                        // P is the column pair and Q the position in it. With NRows 4 (O = 7),
                        // tube 10 gives P 2 and Q 3, so column 3, row 3. Tube 6 gives P 1 and Q 6,
                        // so column 2, row 2.
                        P = (i % O == 0) ? i / O : i / O + 1;
                        Q = i - (P - 1) * O;

                        if (Q <= NRows)
                        {
                            this.Tubes[i].Col = 2 * P - 1;
                            this.Tubes[i].Row = Q;
                        }
                        else
                        {
                            this.Tubes[i].Col = 2 * P;
                            this.Tubes[i].Row = Q - NRows;
                        }
                    }
                }
            }
            #endregion
            #endregion

            // Every failed check throws, so a return means the table passed all of them.
            return true;
        }

        /// <summary>
        /// Figure out tube directions and properties at inlets and outlets. 
        /// </summary>
        protected override void UpdateInletBC()
        {
            #region locals
            int i;
            double Pin = 0, Tin = 0, xin = 0, hin = 0;
            #endregion

            #region UpdateInletBC
            // Without a tube fluid there are no refrigerant boundary conditions to set.
            if (this.mTubeFluid == Refrigerant.None)
                return;

             #region for Glycols: not a good idea to use a distributor
             // Glycols and user fluids need one stream per tube and a pressure-temperature inlet
             // state. Pressure and temperature go straight onto the tube, with hIn set to 0, and
             // the method returns before the general paths.
             if (BRITERIOProps.IsGlycol(this.mTubeFluid) || BRITERIOProps.IsUserRefrigerant(this.mTubeFluid))
             {
                 if (mFlowData.InletTubeFlowType != HXInletTubeFlowType.IndividualTubes)
                     throw new ApplicationException("This value for InletFlowType is not supported for glycols and singlephase fluids.");

                 for (i = 0; i < NInletStreams; i++)
                 {
                     this.Tubes[mInletStreams[i].TubeNumber].MassflowRate = mInletStreams[i].StreamState.MassFlowRate;
                     this.Tubes[mInletStreams[i].TubeNumber].Direction = mInletStreams[i].Direction;
                     if (mInletStreams[i].StreamState.FluidStateParameter == FluidStateParameter.SinglePhasePT)
                     {
                         this.Tubes[mInletStreams[i].TubeNumber].PIn = mInletStreams[i].StreamState.Pressure;
                         this.Tubes[mInletStreams[i].TubeNumber].TIn = mInletStreams[i].StreamState.Temperature;
                         this.Tubes[mInletStreams[i].TubeNumber].hIn = 0;
                     }
                     else
                         throw new ApplicationException("Glycols must have inlet state as single phase.");
                 }
                 return;
             }
             #endregion

             #region even distribution
             // Each inlet stream sets its own tube's mass flow, direction and inlet state.
             if (mFlowData.InletTubeFlowType == HXInletTubeFlowType.IndividualTubes)
             {
                 for (i = 0; i < NInletStreams; i++)
                 {
                     this.Tubes[mInletStreams[i].TubeNumber].MassflowRate = mInletStreams[i].StreamState.MassFlowRate;
                     this.Tubes[mInletStreams[i].TubeNumber].Direction = mInletStreams[i].Direction;

                     #region get tube properties for glycol, subcooled, superheated, twophase states
                     // Pressure, temperature, quality and enthalpy are derived from whatever state
                     // the stream was given.
                     GetInletStreamProperties(mInletStreams[i].StreamState, this.mBriterioProps, this.mTubeFluid, ref Pin, ref Tin, ref xin, ref hin);
                     #endregion

                     this.Tubes[mInletStreams[i].TubeNumber].PIn = Pin;
                     this.Tubes[mInletStreams[i].TubeNumber].hIn = hin;
                     this.Tubes[mInletStreams[i].TubeNumber].qIn = xin;
                     // The derived temperature and pressure are written back to the stream, so its
                     // state is complete for later use.
                     mInletStreams[i].StreamState.Temperature = Tin;
                     mInletStreams[i].StreamState.Pressure = Pin;
                     // Outlet pressure and enthalpy of the inlet tube start at the inlet values.
                     this.Tubes[mInletStreams[i].TubeNumber].POut = Pin;
                     this.Tubes[mInletStreams[i].TubeNumber].hOut = hin;                    
                }
                return;
            }
            #endregion

            #region distributor - the connecting tube pressure drop sets the tube inlet pressure
            else if (mFlowData.InletTubeFlowType == HXInletTubeFlowType.UsingDistributor)
            {
                // A separate correlation object is set up with the capillary pressure drop data
                // for the connecting tubes.
                HXTFMCCorrelations distributorCorrelations = new HXTFMCCorrelations(HeatExchangerType.TubeFin);
                if (!distributorCorrelations.InitializeDP(mFlowData.CapillaryDPData))
                    throw new ApplicationException("Failed to initialize pressure drop correlations for distributor tubes.");

                // The distributor flow is split evenly: 0.06 kg/s over 3 inlet streams gives 0.02
                // kg/s per tube.
                double massFlowPerTube = mFlowData.DistributorInletStream.StreamState.MassFlowRate / mInletStreams.Count;

                // The distributor inlet state is resolved once and written back; its pressure is
                // the start of every connecting tube.
                GetInletStreamProperties(mFlowData.DistributorInletStream.StreamState, this.mBriterioProps, this.mTubeFluid, ref Pin, ref Tin, ref xin, ref hin);
                mFlowData.DistributorInletStream.StreamState.Pressure = Pin;
                mFlowData.DistributorInletStream.StreamState.Temperature = Tin;
                mFlowData.DistributorInletStream.StreamState.Quality = xin;

                // One input object serves all connecting tubes; only the tube sizes change per
                // stream in the loop below.
                RefrigerantHTCDPInputs dpInputs = new RefrigerantHTCDPInputs();
                dpInputs.HXType = 0;
                dpInputs.ThermalConductivity = this.mMaterialData.TubeThermalConductivity;
                dpInputs.Quality = xin;
                dpInputs.Refrigerant = (int)this.mTubeFluid;
                dpInputs.Pressure = Pin;
                dpInputs.Temperature = Tin;
                dpInputs.MassFlowRate = massFlowPerTube;

                RefrigerantHTCDPDelegate dpFunction = null;
                // The enthalpy at the distributor inlet is the enthalpy at each tube inlet, so
                // each connecting tube is taken as adiabatic.
                double distributorEnthalpy = hin;
                // Quality picks the correlation: at or below 0 the liquid one, at or above 1 the
                // vapor one, and the two-phase one in between. The properties are those of the
                // distributor inlet for all streams.
                if (xin <= 0)
                {
                    HXSegment.FillSinglePhaseDPProperties(this.mBriterioProps, this.mTubeFluid, Pin, Tin, xin, dpInputs);
                    dpFunction = new RefrigerantHTCDPDelegate(distributorCorrelations.GetRLDP);
                }
                else if (xin >= 1)
                {
                    HXSegment.FillSinglePhaseDPProperties(this.mBriterioProps, this.mTubeFluid, Pin, Tin, xin, dpInputs);
                    dpFunction = new RefrigerantHTCDPDelegate(distributorCorrelations.GetRVDP);
                }
                else
                {
                    HXSegment.FillTwoPhaseDPProperties(this.mBriterioProps, this.mTubeFluid, Pin, dpInputs);
                    dpFunction = new RefrigerantHTCDPDelegate(distributorCorrelations.GetRTPDP);
                }

                // Every inlet tube gets the same share of flow; the pressure drop differs only
                // through each stream's connecting tube length and ID.
                for (i = 0; i < NInletStreams; i++)
                {
                    this.Tubes[mInletStreams[i].TubeNumber].MassflowRate = massFlowPerTube;
                    this.Tubes[mInletStreams[i].TubeNumber].Direction = mInletStreams[i].Direction;

                    // connecting tube dimensions
                    dpInputs.SegmentLength = mInletStreams[i].ConnectingTubeLength;
                    dpInputs.TubeID = mInletStreams[i].ConnectingTubeID;
                    dpInputs.TubePortHydraulicDiameter = dpInputs.TubeID;
                    dpInputs.TubePortCrossSectionArea = Math.PI * dpInputs.TubeID * dpInputs.TubeID * 0.25;

                    // A NaN or infinite result stops the solve, since it would carry into every
                    // later pressure.
                    double connectingTubeDP = dpFunction(dpInputs);
                    if (double.IsNaN(connectingTubeDP) || double.IsInfinity(connectingTubeDP))
                        throw new ApplicationException("HXTFSolver.UpdateInletBC : NaN pressure drop encountered during calculation for connecting tubes.");

                    // 1.2 MPa at the distributor less a 30 kPa connecting tube drop gives a 1.17
                    // MPa tube inlet.
                    double tubeInletPressure = mFlowData.DistributorInletStream.StreamState.Pressure - connectingTubeDP;
                    // The stream is reset to that pressure and the distributor enthalpy, and its
                    // temperature and quality are then derived from this pair.
                    mInletStreams[i].StreamState.SetFluidState(FluidStateParameter.PressureEnthalpy, tubeInletPressure, distributorEnthalpy, 0);

                    GetInletStreamProperties(mInletStreams[i].StreamState, this.mBriterioProps, this.mTubeFluid, ref Pin, ref Tin, ref xin, ref hin);

                    // As in the individual tube path, the tube outlet values start at the inlet
                    // pressure and enthalpy.
                    this.Tubes[mInletStreams[i].TubeNumber].PIn = Pin;
                    this.Tubes[mInletStreams[i].TubeNumber].hIn = hin;
                    this.Tubes[mInletStreams[i].TubeNumber].qIn = xin;
                    mInletStreams[i].StreamState.Temperature = Tin;
                    mInletStreams[i].StreamState.Pressure = Pin;
                    this.Tubes[mInletStreams[i].TubeNumber].POut = Pin;
                    this.Tubes[mInletStreams[i].TubeNumber].hOut = hin;
                }
                return;
            }
            #endregion
            
            else
                throw new ApplicationException("This value for InletTubeFlowType is not supported.");

            #endregion
        }

        /// <summary>
        /// Figure out tube exit pressures at inlets and outlets. 
        /// </summary>
        protected override void UpdateOutletBC()
        {
            int i;
            #region Updates Outlet BC and Tube Update Outlet BC
            // Outlet tubes receive the pressure of their outlet stream; other tubes keep theirs.
            for (i = 0; i < NOutletStreams; i++)
                this.Tubes[mOutletStreams[i].TubeNumber].POut = mOutletStreams[i].StreamState.Pressure;
            #endregion
        }

        /// <summary>
        /// Compute the successive air side RMS order of the residuals. 
        /// </summary>
        protected double SuccessiveAirSide()
        {
            // Writes trace output only when verbose tracing is on.
            Trace.WriteLineIf(TraceDetails.TraceVerbose, "HXTFSolver.SuccessiveAirSide : Enter");
            int i, s;
            double m_a, m_b, h_a, h_b, omegaAir_a, omegaAir_b;
            double air_enthalpy_residual = 0;
            // The first index of the mixed or copied upstream tube.
            int aNeighNum; // this represents a-neighbour num
            // The downstream neighbour (aNeighNum) of # tube#  is normally just tube #1 less than tube #: #, however,
            // this is complicated by the rectangular arrays and,
            // this is further complicated by the first row in the rbb coil

            double TotalEnthalpyMRMSOrder; // the value that will end up getting returned.

            // The integer configuration is read as TubeConfiguration to pick the neighbor rule;
            // any other value leaves the residual at 0.
            TubeConfiguration conf = (TubeConfiguration)mTFGeometryData.Configuration;

            try
            {
                switch (conf)
                {
                    case TubeConfiguration.Inline:
                        air_enthalpy_residual = 0;
                        for (i = 1; i <= this.NTubes; i++)
                        {
                            // Tubes of column 1 keep the inlet air set by InitializeAirSide and
                            // add nothing to the residual.
                            if (i > this.NRows)
                            {
                                for (s = 1; s <= NSegs; s++)
                                {
                                    // Inline tubes take air from the same row one column upstream.
                                    // With NRows 4, tube 7 (column 2, row 3) takes from tube 3.
                                    aNeighNum = this.mTubes[i].Row + (this.mTubes[i].Col - 2) * this.NRows; // see note above
                                    // A product of 1 means both tubes run the same way, so segment
                                    // s faces segment s. Otherwise the upstream segments are read
                                    // in reverse, NSegs - s + 1.
                                    if ((int)mTubes[i].Direction * (int)this.mTubes[aNeighNum].Direction == 1)
                                    {
                                        // The change in inlet enthalpy is added to the residual
                                        // before the new value replaces it.
                                        air_enthalpy_residual += Math.Abs(mTubes[i].Segments[s].hAirIn - mTubes[aNeighNum].Segments[s].hAirOut);
                                        mTubes[i].Segments[s].hAirIn = mTubes[aNeighNum].Segments[s].hAirOut;
                                        mTubes[i].Segments[s].HRAirIn = mTubes[aNeighNum].Segments[s].HRAirOut;
                                    }
                                    else
                                    {
                                        air_enthalpy_residual += Math.Abs(mTubes[i].Segments[s].hAirIn - mTubes[aNeighNum].Segments[NSegs - s + 1].hAirOut);
                                        mTubes[i].Segments[s].hAirIn = mTubes[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                        mTubes[i].Segments[s].HRAirIn = mTubes[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                    }
                                }
                            }
                        }
                        break;

                    case TubeConfiguration.StaggeredConvergent:
                        air_enthalpy_residual = 0;
                        for (i = 1; i <= this.Tubes.Count; i++)
                        {
                            if (i > NRows)
                            {
                                for (s = 1; s <= NSegs; s++)
                                {
                                    // In an even column an inner row mixes the air from the same
                                    // row and the next row of the column before. The last row has
                                    // only one tube upstream and uses it twice.
                                    if (mTubes[i].Col % 2 == 0)
                                    {
                                        if (mTubes[i].Row < NRows)
                                        {
                                            aNeighNum = mTubes[i].Row + (mTubes[i].Col - 2) * NRows; // tube upstream and to the right
                                            int bNeighNum = mTubes[i].Row + (mTubes[i].Col - 2) * NRows + 1; // tube upstream and to the left

                                            if ((int)mTubes[i].Direction * (int)mTubes[aNeighNum].Direction == 1)
                                            {
                                                m_a = mTubes[aNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_a = mTubes[aNeighNum].Segments[s].HRAirOut;
                                                h_a = mTubes[aNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_a = mTubes[aNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_a = mTubes[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_a = mTubes[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                            if ((int)mTubes[i].Direction * (int)mTubes[bNeighNum].Direction == 1)
                                            {
                                                m_b = mTubes[bNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_b = mTubes[bNeighNum].Segments[s].HRAirOut;
                                                h_b = mTubes[bNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_b = mTubes[bNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_b = mTubes[bNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_b = mTubes[bNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                        }
                                        else //treat last tube in column differently;
                                        { //there is only one upstream tube;
                                            aNeighNum = mTubes[i].Row + (mTubes[i].Col - 2) * NRows;
                                            int bNeighNum = mTubes[i].Row + (mTubes[i].Col - 2) * NRows;

                                            if ((int)mTubes[i].Direction * (int)mTubes[aNeighNum].Direction == 1)
                                            {
                                                m_a = mTubes[aNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_a = mTubes[aNeighNum].Segments[s].HRAirOut;
                                                h_a = mTubes[aNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_a = mTubes[aNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_a = mTubes[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_a = mTubes[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                            if ((int)mTubes[i].Direction * (int)mTubes[bNeighNum].Direction == 1)
                                            {
                                                m_b = mTubes[bNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_b = mTubes[bNeighNum].Segments[s].HRAirOut;
                                                h_b = mTubes[bNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_b = mTubes[bNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_b = mTubes[bNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_b = mTubes[bNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                        }
                                    }
                                    else
                                    {
                                        // In an odd column a tube below row 1 mixes rows Row - 1
                                        // and Row of the column before. Row 1 has only one
                                        // upstream tube and uses it twice.
                                        if (mTubes[i].Row > 1)
                                        {
                                            aNeighNum = mTubes[i].Row + (mTubes[i].Col - 2) * NRows - 1; // tube upstream and to the left (upper)
                                            int bNeighNum = mTubes[i].Row + (mTubes[i].Col - 2) * NRows; // tube upstream and to the right (lower)

                                            if ((int)mTubes[i].Direction * (int)mTubes[aNeighNum].Direction == 1)
                                            {
                                                m_a = mTubes[aNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_a = mTubes[aNeighNum].Segments[s].HRAirOut;
                                                h_a = mTubes[aNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_a = mTubes[aNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_a = mTubes[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_a = mTubes[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                            if ((int)mTubes[i].Direction * (int)mTubes[bNeighNum].Direction == 1)
                                            {
                                                m_b = mTubes[bNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_b = mTubes[bNeighNum].Segments[s].HRAirOut;
                                                h_b = mTubes[bNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_b = mTubes[bNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_b = mTubes[bNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_b = mTubes[bNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                        }
                                        else //treat first tube in column differently;
                                        { //there is only one upstream tube;
                                            aNeighNum = mTubes[i].Row + (mTubes[i].Col - 2) * NRows;
                                            int bNeighNum = mTubes[i].Row + (mTubes[i].Col - 2) * NRows; //there is only one upstream connection

                                            if ((int)mTubes[i].Direction * (int)mTubes[aNeighNum].Direction == 1)
                                            {
                                                m_a = mTubes[aNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_a = mTubes[aNeighNum].Segments[s].HRAirOut;
                                                h_a = mTubes[aNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_a = mTubes[aNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_a = mTubes[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_a = mTubes[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                            if ((int)mTubes[i].Direction * (int)mTubes[bNeighNum].Direction == 1)
                                            {
                                                m_b = mTubes[bNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_b = mTubes[bNeighNum].Segments[s].HRAirOut;
                                                h_b = mTubes[bNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_b = mTubes[bNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_b = mTubes[bNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_b = mTubes[bNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                        }
                                    }
                                    // Here we are taking the flow from m_a and m_b to create m_air in local segment
                                    air_enthalpy_residual += Math.Abs(mTubes[i].Segments[s].hAirIn - (m_a * h_a + m_b * h_b) / (m_a + m_b));
                                    // Half the sum of the two upstream flows; for two equal flows
                                    // the segment keeps that flow. From 0.002 and 0.004 kg/s it
                                    // takes 0.003 kg/s.
                                    mTubes[i].Segments[s].MassflowRateAir = 0.5 * (m_a + m_b); // called factor
                                    // Enthalpy and humidity ratio are mass-weighted. From 0.002
                                    // kg/s at 300000 J/kg and 0.004 kg/s at 306000 J/kg the mix is
                                    // 1824 / 0.006 = 304000 J/kg.
                                    mTubes[i].Segments[s].hAirIn = (m_a * h_a + m_b * h_b) / (m_a + m_b);
                                    mTubes[i].Segments[s].HRAirIn = (m_a * omegaAir_a + m_b * omegaAir_b) / (m_a + m_b);
                                }// that was all the segments of tube #i
                            }
                        }
                        break;

                    case TubeConfiguration.StaggeredDivergent:
                        air_enthalpy_residual = 0;
                        for (i = 1; i <= this.Tubes.Count; i++)
                        {
                            if (i > NRows)
                            {
                                for (s = 1; s <= NSegs; s++)
                                {
                                    // The divergent layout mirrors the convergent one: even
                                    // columns mix rows Row - 1 and Row, except row 1; odd columns
                                    // mix Row and Row + 1, except the last row.
                                    if (mTubes[i].Col % 2 == 0)
                                    {
                                        if (mTubes[i].Row > 1)
                                        {
                                            aNeighNum = mTubes[i].Row + (mTubes[i].Col - 2) * NRows - 1;
                                            int bNeighNum = mTubes[i].Row + (mTubes[i].Col - 2) * NRows;

                                            if ((int)mTubes[i].Direction * (int)mTubes[aNeighNum].Direction == 1)
                                            {
                                                m_a = mTubes[aNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_a = mTubes[aNeighNum].Segments[s].HRAirOut;
                                                h_a = mTubes[aNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_a = mTubes[aNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_a = mTubes[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_a = mTubes[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                            if ((int)mTubes[i].Direction * (int)mTubes[bNeighNum].Direction == 1)
                                            {
                                                m_b = mTubes[bNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_b = mTubes[bNeighNum].Segments[s].HRAirOut;
                                                h_b = mTubes[bNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_b = mTubes[bNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_b = mTubes[bNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_b = mTubes[bNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                        }
                                        else //treat first tube in column differently;
                                        { //there is only one upstream tube;
                                            aNeighNum = mTubes[i].Row + (mTubes[i].Col - 2) * NRows;
                                            int bNeighNum = mTubes[i].Row + (mTubes[i].Col - 2) * NRows;

                                            if ((int)mTubes[i].Direction * (int)mTubes[aNeighNum].Direction == 1)
                                            {
                                                m_a = mTubes[aNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_a = mTubes[aNeighNum].Segments[s].HRAirOut;
                                                h_a = mTubes[aNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_a = mTubes[aNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_a = mTubes[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_a = mTubes[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                            if ((int)mTubes[i].Direction * (int)mTubes[bNeighNum].Direction == 1)
                                            {
                                                m_b = mTubes[bNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_b = mTubes[bNeighNum].Segments[s].HRAirOut;
                                                h_b = mTubes[bNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_b = mTubes[bNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_b = mTubes[bNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_b = mTubes[bNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                        }
                                    }
                                    else
                                    {
                                        if (mTubes[i].Row < NRows)
                                        {
                                            aNeighNum = mTubes[i].Row + (mTubes[i].Col - 2) * NRows;
                                            int bNeighNum = mTubes[i].Row + (mTubes[i].Col - 2) * NRows + 1;

                                            if ((int)mTubes[i].Direction * (int)mTubes[aNeighNum].Direction == 1)
                                            {
                                                m_a = mTubes[aNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_a = mTubes[aNeighNum].Segments[s].HRAirOut;
                                                h_a = mTubes[aNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_a = mTubes[aNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_a = mTubes[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_a = mTubes[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                            if ((int)mTubes[i].Direction * (int)mTubes[bNeighNum].Direction == 1)
                                            {
                                                m_b = mTubes[bNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_b = mTubes[bNeighNum].Segments[s].HRAirOut;
                                                h_b = mTubes[bNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_b = mTubes[bNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_b = mTubes[bNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_b = mTubes[bNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                        }
                                        else //treat last tube in column differently;
                                        { //there is only one upstream tube;
                                            aNeighNum = mTubes[i].Row + (mTubes[i].Col - 2) * NRows;
                                            int bNeighNum = mTubes[i].Row + (mTubes[i].Col - 2) * NRows;

                                            if ((int)mTubes[i].Direction * (int)mTubes[aNeighNum].Direction == 1)
                                            {
                                                m_a = mTubes[aNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_a = mTubes[aNeighNum].Segments[s].HRAirOut;
                                                h_a = mTubes[aNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_a = mTubes[aNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_a = mTubes[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_a = mTubes[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                            if ((int)mTubes[i].Direction * (int)mTubes[bNeighNum].Direction == 1)
                                            {
                                                m_b = mTubes[bNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_b = mTubes[bNeighNum].Segments[s].HRAirOut;
                                                h_b = mTubes[bNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_b = mTubes[bNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_b = mTubes[bNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_b = mTubes[bNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                        }
                                    }
                                    air_enthalpy_residual += Math.Abs(mTubes[i].Segments[s].hAirIn - (m_a * h_a + m_b * h_b) / (m_a + m_b));
                                    mTubes[i].Segments[s].MassflowRateAir = 0.5 * (m_a + m_b); // called factor
                                    mTubes[i].Segments[s].hAirIn = (m_a * h_a + m_b * h_b) / (m_a + m_b);
                                    mTubes[i].Segments[s].HRAirIn = (m_a * omegaAir_a + m_b * omegaAir_b) / (m_a + m_b);
                                } //end of this segment
                            }
                        }
                        break;

                    case TubeConfiguration.StaggeredConvergentAlternatingRows:
                        air_enthalpy_residual = 0;
                        for (i = 1; i <= this.Tubes.Count; i++)
                        {
                            if (i > NRows)
                            {
                                // In the alternating layout an even column pair offset is (2 NRows
                                // - 1) tubes per pair. With NRows 4, tube 6 (column 2, row 2)
                                // mixes tubes 2 and 3 of column 1.
                                if (mTubes[i].Col % 2 == 0)
                                {
                                    aNeighNum = mTubes[i].Row + (2 * NRows - 1) * ((mTubes[i].Col - 2) / 2);
                                    int bNeighNum = aNeighNum + 1;
                                    for (s = 1; s <= NSegs; s++)
                                    {
                                        if ((int)mTubes[i].Direction * (int)mTubes[aNeighNum].Direction == 1)
                                        {
                                            m_a = mTubes[aNeighNum].Segments[s].MassflowRateAir;
                                            omegaAir_a = mTubes[aNeighNum].Segments[s].HRAirOut;
                                            h_a = mTubes[aNeighNum].Segments[s].hAirOut;
                                        }
                                        else
                                        {
                                            m_a = mTubes[aNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                            omegaAir_a = mTubes[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                            h_a = mTubes[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                        }
                                        if ((int)mTubes[i].Direction * (int)mTubes[bNeighNum].Direction == 1)
                                        {
                                            m_b = mTubes[bNeighNum].Segments[s].MassflowRateAir;
                                            omegaAir_b = mTubes[bNeighNum].Segments[s].HRAirOut;
                                            h_b = mTubes[bNeighNum].Segments[s].hAirOut;
                                        }
                                        else
                                        {
                                            m_b = mTubes[bNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                            omegaAir_b = mTubes[bNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                            h_b = mTubes[bNeighNum].Segments[NSegs - s + 1].hAirOut;
                                        }
                                        air_enthalpy_residual += Math.Abs(mTubes[i].Segments[s].hAirIn - (m_a * h_a + m_b * h_b) / (m_a + m_b));
                                        mTubes[i].Segments[s].MassflowRateAir = 0.5 * (m_a + m_b);
                                        mTubes[i].Segments[s].hAirIn = (m_a * h_a + m_b * h_b) / (m_a + m_b);
                                        mTubes[i].Segments[s].HRAirIn = (m_a * omegaAir_a + m_b * omegaAir_b) / (m_a + m_b);
                                    }
                                }
                                else // i has an odd column
                                {
                                    if (mTubes[i].Row == 1)
                                    {
                                        // Row 1 of an odd column has one upstream tube: with NRows
                                        // 4, tube 8 (column 3, row 1) takes tube 5, row 1 of
                                        // column 2.
                                        aNeighNum = mTubes[i].Row + (2 * NRows - 1) * ((mTubes[i].Col - 3) / 2) + NRows;
                                        int bNeighNum = aNeighNum;
                                        for (s = 1; s <= NSegs; s++)
                                        {
                                            if ((int)mTubes[i].Direction * (int)mTubes[aNeighNum].Direction == 1)
                                            {
                                                m_a = mTubes[aNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_a = mTubes[aNeighNum].Segments[s].HRAirOut;
                                                h_a = mTubes[aNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_a = mTubes[aNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_a = mTubes[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_a = mTubes[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                            if ((int)mTubes[i].Direction * (int)mTubes[bNeighNum].Direction == 1)
                                            {
                                                m_b = mTubes[bNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_b = mTubes[bNeighNum].Segments[s].HRAirOut;
                                                h_b = mTubes[bNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_b = mTubes[bNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_b = mTubes[bNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_b = mTubes[bNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                            air_enthalpy_residual += Math.Abs(mTubes[i].Segments[s].hAirIn - (m_a * h_a + m_b * h_b) / (m_a + m_b));
                                            mTubes[i].Segments[s].MassflowRateAir = 0.5 * (m_a + m_b);
                                            mTubes[i].Segments[s].hAirIn = (m_a * h_a + m_b * h_b) / (m_a + m_b);
                                            mTubes[i].Segments[s].HRAirIn = (m_a * omegaAir_a + m_b * omegaAir_b) / (m_a + m_b);
                                        }
                                    }
                                    else //currently handling the last value of each column separately
                                    {
                                        if (mTubes[i].Row == NRows)
                                        {
                                            // The last row of an odd column takes the last tube of
                                            // the column pair before: with NRows 4, tube 11 takes
                                            // tube 7, row 3 of column 2.
                                            aNeighNum = (2 * NRows - 1) * ((mTubes[i].Col - 1) / 2);
                                            int bNeighNum = aNeighNum;
                                            for (s = 1; s <= NSegs; s++)
                                            {
                                                if ((int)mTubes[i].Direction * (int)mTubes[aNeighNum].Direction == 1)
                                                {
                                                    m_a = mTubes[aNeighNum].Segments[s].MassflowRateAir;
                                                    omegaAir_a = mTubes[aNeighNum].Segments[s].HRAirOut;
                                                    h_a = mTubes[aNeighNum].Segments[s].hAirOut;
                                                }
                                                else
                                                {
                                                    m_a = mTubes[aNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                    omegaAir_a = mTubes[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                    h_a = mTubes[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                                }
                                                if ((int)mTubes[i].Direction * (int)mTubes[bNeighNum].Direction == 1)
                                                {
                                                    m_b = mTubes[bNeighNum].Segments[s].MassflowRateAir;
                                                    omegaAir_b = mTubes[bNeighNum].Segments[s].HRAirOut;
                                                    h_b = mTubes[bNeighNum].Segments[s].hAirOut;
                                                }
                                                else
                                                {
                                                    m_b = mTubes[bNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                    omegaAir_b = mTubes[bNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                    h_b = mTubes[bNeighNum].Segments[NSegs - s + 1].hAirOut;
                                                }
                                                air_enthalpy_residual += Math.Abs(mTubes[i].Segments[s].hAirIn - (m_a * h_a + m_b * h_b) / (m_a + m_b));
                                                mTubes[i].Segments[s].MassflowRateAir = 0.5 * (m_a + m_b);
                                                mTubes[i].Segments[s].hAirIn = (m_a * h_a + m_b * h_b) / (m_a + m_b);
                                                mTubes[i].Segments[s].HRAirIn = (m_a * omegaAir_a + m_b * omegaAir_b) / (m_a + m_b);
                                            }
                                        }
                                        else //assuming we are not on last row or first row of a column
                                        {
                                            // Other rows of an odd column mix two tubes of the
                                            // even column before: with NRows 4, tube 9 (column 3,
                                            // row 2) mixes tubes 5 and 6.
                                            aNeighNum = mTubes[i].Row + (2 * NRows - 1) * ((mTubes[i].Col - 3) / 2) + (NRows - 1);
                                            int bNeighNum = aNeighNum + 1;
                                            for (s = 1; s <= NSegs; s++)
                                            {
                                                if ((int)mTubes[i].Direction * (int)mTubes[aNeighNum].Direction == 1)
                                                {
                                                    m_a = mTubes[aNeighNum].Segments[s].MassflowRateAir;
                                                    omegaAir_a = mTubes[aNeighNum].Segments[s].HRAirOut;
                                                    h_a = mTubes[aNeighNum].Segments[s].hAirOut;
                                                }
                                                else
                                                {
                                                    m_a = mTubes[aNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                    omegaAir_a = mTubes[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                    h_a = mTubes[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                                }
                                                if ((int)mTubes[i].Direction * (int)mTubes[bNeighNum].Direction == 1)
                                                {
                                                    m_b = mTubes[bNeighNum].Segments[s].MassflowRateAir;
                                                    omegaAir_b = mTubes[bNeighNum].Segments[s].HRAirOut;
                                                    h_b = mTubes[bNeighNum].Segments[s].hAirOut;
                                                }
                                                else
                                                {
                                                    m_b = mTubes[bNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                    omegaAir_b = mTubes[bNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                    h_b = mTubes[bNeighNum].Segments[NSegs - s + 1].hAirOut;
                                                }
                                                air_enthalpy_residual += Math.Abs(mTubes[i].Segments[s].hAirIn - (m_a * h_a + m_b * h_b) / (m_a + m_b));
                                                mTubes[i].Segments[s].MassflowRateAir = 0.5 * (m_a + m_b);
                                                mTubes[i].Segments[s].hAirIn = (m_a * h_a + m_b * h_b) / (m_a + m_b);
                                                mTubes[i].Segments[s].HRAirIn = (m_a * omegaAir_a + m_b * omegaAir_b) / (m_a + m_b);
                                            }
                                        }
                                    }
                                }
                            }
                        }
                        break;
                }

                Trace.WriteLineIf(TraceDetails.TraceInfo, "HXTFSolver.SuccessiveAirSide : Raw Residual = " + air_enthalpy_residual.ToString());
                #region The order of magnitude of the successive air side residuals

                double hScalar;
                // The residual is scaled by the inlet enthalpy of tube 1, segment 1 and by the
                // number of segments. A raw 3000 J/kg with 300000 J/kg and 100 segments gives
                // 1e-4. A zero reference enthalpy makes the result infinite or NaN.
                hScalar = mTubes[1].Segments[1].hAirIn;
                air_enthalpy_residual /= (hScalar * (float)(this.Tubes.Count * NSegs));
                #endregion

                Trace.WriteLineIf(TraceDetails.TraceVerbose, "HXTFSolver.SuccessiveAirSide : Before Exit");
                TotalEnthalpyMRMSOrder = air_enthalpy_residual;
            }
            catch (Exception e)
            {
                // Any exception from the pass is rethrown to the caller.
                throw e;
            }
            return TotalEnthalpyMRMSOrder;
        }

        /// <summary>
        /// Initialize air side properties for each tube segment object. 
        /// </summary>
        protected override void InitializeAirSide()
        {
            #region locals
            Trace.WriteLineIf(TraceDetails.TraceInfo, "InitializeAirSide : Enter");
            // The base class setup runs before the inlet air is spread over the segments.
            base.InitializeAirSide();
            
            int i, j, aNeighID;
            double m_a, m_b, h_a, h_b, omegaAir_a, omegaAir_b, v_a, v_b;
            double rho_air = 0, cp_air = 0, omega_air = 0, local_enthalpy = 0;
            double airRH, airTemp;
            double vol_per_sg_per_tube = 0.0;
            // Per inlet row and segment tables of dry air flow, humidity ratio and enthalpy,
            // indexed from 1.
            double[,] m_air_p_minislice_arr = new double[this.NRows + 1, this.NSegs + 1];
            double[,] omega_air_arr = new double[this.NRows + 1, this.NSegs + 1];
            double[,] h_air_arr = new double[this.NRows + 1, this.NSegs + 1];
            #endregion

            // let us just start off with neutralish moisture property values
            if (this.mShellFluid == Refrigerant.Air)
                for (int dur = 0; dur < this.mRHAir.GetLength(0); dur++)
                    for (int parka = 0; parka < this.mRHAir.GetLength(1); parka++)
                        this.mRHAir[dur, parka] = 0;
            
            // The tube length, multiplied below by the vertical spacing and divided by NSegs,
            // gives the face area of one cell.
            vol_per_sg_per_tube = this.mTFGeometryData.TubeLength;
                        
            double PA = this.mAirSideData.Pressure;
            
            #region get m_air_p_minislice (air flow rates), humidity ratios and enthalpies
            for (i = 1; i <= this.NRows; i++)
            {
                for (j = 1; j <= this.NSegs; j++)
                {
                    airRH = this.mRHAir[i, j];
                    airTemp = this.mTAir[i, j];
                    // Returns specific heat, humidity ratio, density and enthalpy at the cell's
                    // temperature, coil pressure and humidity.
                    this.GetSecondaryFluid_ThermTPRH(this.mShellFluid, airTemp, PA, airRH, ref cp_air, ref omega_air, ref rho_air, ref local_enthalpy);

                    h_air_arr[i, j] = local_enthalpy;
                    omega_air_arr[i, j] = omega_air;
                    // Dry air flow of one cell: (1 - omega) V rho times its face area. V 2 m/s,
                    // rho 1.2, l 1 m, spacing 0.025 m, 10 segments and omega 0.01 give 0.99 times
                    // 2.4 times 0.0025, or 0.00594 kg/s.
                    m_air_p_minislice_arr[i, j] = (1 - omega_air) * this.mVAir[i, j] * rho_air * vol_per_sg_per_tube * this.mTFGeometryData.TubeVerticalSpacing / (double)this.NSegs;
                }
            }

            #endregion

            #region country road
            for (i = 1; i <= this.NTubes; i++)
            {
                for (j = 1; j <= this.NSegs; j++)
                {
                    // Every segment of every tube starts at the coil air pressure.
                    this.Tubes[i].Segments[j].PAirIn = PA;
                }
            }


            switch (mTFGeometryData.Configuration)
            {
                case (int)TubeConfiguration.Inline:
                    // Inline: every tube, in any column, starts with the inlet air of its own row;
                    // SuccessiveAirSide later replaces the values of columns after the first.
                    for (i = 1; i <= this.NTubes; i++)
                    {
                        for (j = 1; j <= NSegs; j++)
                        {
                            // An InScreen tube numbers its segments from the other end, so face
                            // position j maps to segment NSegs - j + 1.
                            aNeighID = this.Tubes[i].Direction == HXTubeDirection.InScreen ? NSegs - j + 1 : j;
                            this.Tubes[i].Segments[aNeighID].MassflowRateAir = m_air_p_minislice_arr[this.Tubes[i].Row, j];
                            this.Tubes[i].Segments[aNeighID].HRAirIn = omega_air_arr[this.Tubes[i].Row, j];
                            this.Tubes[i].Segments[aNeighID].hAirIn = h_air_arr[this.Tubes[i].Row, j];
                            this.Tubes[i].Segments[aNeighID].VAir = this.mVAir[this.Tubes[i].Row, j];
                        }
                    }
                    break;

                case (int)TubeConfiguration.StaggeredConvergent:
                case (int)TubeConfiguration.StaggeredConvergentAlternatingRows:
                    for (i = 1; i <= NTubes; i++)
                    {
                        for (j = 1; j <= NSegs; j++)
                        {
                            // As in SuccessiveAirSide, even columns mix their row and the row
                            // below, and the last row takes its own row twice. Odd columns take
                            // their own row.
                            if (this.Tubes[i].Col % 2 == 0)
                            {
                                if (this.Tubes[i].Row < this.NRows)
                                {
                                    m_a = m_air_p_minislice_arr[this.Tubes[i].Row, j];
                                    m_b = m_air_p_minislice_arr[this.Tubes[i].Row + 1, j];
                                    omegaAir_a = omega_air_arr[this.Tubes[i].Row, j];
                                    omegaAir_b = omega_air_arr[this.Tubes[i].Row + 1, j];
                                    h_a = h_air_arr[this.Tubes[i].Row, j];
                                    h_b = h_air_arr[this.Tubes[i].Row + 1, j];
                                    v_a = this.mVAir[this.Tubes[i].Row, j];
                                    v_b = this.mVAir[this.Tubes[i].Row + 1, j];
                                }
                                else
                                {
                                    // there is only one upstream row
                                    m_a = m_air_p_minislice_arr[this.Tubes[i].Row, j];
                                    m_b = m_air_p_minislice_arr[this.Tubes[i].Row, j];
                                    omegaAir_a = omega_air_arr[this.Tubes[i].Row, j];
                                    omegaAir_b = omega_air_arr[this.Tubes[i].Row, j];
                                    h_a = h_air_arr[this.Tubes[i].Row, j];
                                    h_b = h_air_arr[this.Tubes[i].Row, j];
                                    v_a = this.mVAir[this.Tubes[i].Row, j];
                                    v_b = this.mVAir[this.Tubes[i].Row, j];
                                }
                            }
                            else
                            {
                                m_a = m_air_p_minislice_arr[this.Tubes[i].Row, j];
                                m_b = m_air_p_minislice_arr[this.Tubes[i].Row, j];
                                omegaAir_a = omega_air_arr[this.Tubes[i].Row, j];
                                omegaAir_b = omega_air_arr[this.Tubes[i].Row, j];
                                h_a = h_air_arr[this.Tubes[i].Row, j];
                                h_b = h_air_arr[this.Tubes[i].Row, j];
                                v_a = this.mVAir[this.Tubes[i].Row, j];
                                v_b = this.mVAir[this.Tubes[i].Row, j];
                            }
                            aNeighID = this.Tubes[i].Direction == HXTubeDirection.InScreen ? NSegs - j + 1 : j;
                            // The flow is half of the two cell flows and the velocity their mean,
                            // while humidity ratio and enthalpy are mass-weighted.
                            this.Tubes[i].Segments[aNeighID].MassflowRateAir = 0.5 * (m_a + m_b);
                            this.Tubes[i].Segments[aNeighID].HRAirIn = (m_a * omegaAir_a + m_b * omegaAir_b) / (m_a + m_b);
                            this.Tubes[i].Segments[aNeighID].hAirIn = (m_a * h_a + m_b * h_b) / (m_a + m_b);
                            this.Tubes[i].Segments[aNeighID].VAir = 0.5 * (v_a + v_b);

                        }
                    }
                    break;

                case (int)TubeConfiguration.StaggeredDivergent:

                    for (i = 1; i <= NTubes; i++)
                    {
                        for (j = 1; j <= NSegs; j++)
                        {
                            // Divergent layouts mix an even column's row with the row above; row 1
                            // and the odd columns take their own row.
                            if (Tubes[i].Col % 2 == 0)
                            {
                                if (Tubes[i].Row > 1)
                                {
                                    m_a = m_air_p_minislice_arr[this.Tubes[i].Row - 1, j];
                                    m_b = m_air_p_minislice_arr[this.Tubes[i].Row, j];
                                    omegaAir_a = omega_air_arr[this.Tubes[i].Row - 1, j];
                                    omegaAir_b = omega_air_arr[this.Tubes[i].Row, j];
                                    h_a = h_air_arr[this.Tubes[i].Row - 1, j];
                                    h_b = h_air_arr[this.Tubes[i].Row, j];
                                    v_a = this.mVAir[this.Tubes[i].Row - 1, j];
                                    v_b = this.mVAir[this.Tubes[i].Row, j];
                                }
                                else
                                {
                                    m_a = m_air_p_minislice_arr[this.Tubes[i].Row, j];
                                    m_b = m_air_p_minislice_arr[this.Tubes[i].Row, j];
                                    omegaAir_a = omega_air_arr[this.Tubes[i].Row, j];
                                    omegaAir_b = omega_air_arr[this.Tubes[i].Row, j];
                                    h_a = h_air_arr[this.Tubes[i].Row, j];
                                    h_b = h_air_arr[this.Tubes[i].Row, j];
                                    v_a = this.mVAir[this.Tubes[i].Row, j];
                                    v_b = this.mVAir[this.Tubes[i].Row, j];
                                }
                            }
                            else
                            {
                                m_a = m_air_p_minislice_arr[this.Tubes[i].Row, j];
                                m_b = m_air_p_minislice_arr[this.Tubes[i].Row, j];
                                omegaAir_a = omega_air_arr[this.Tubes[i].Row, j];
                                omegaAir_b = omega_air_arr[this.Tubes[i].Row, j];
                                h_a = h_air_arr[this.Tubes[i].Row, j];
                                h_b = h_air_arr[this.Tubes[i].Row, j];
                                v_a = this.mVAir[this.Tubes[i].Row, j];
                                v_b = this.mVAir[this.Tubes[i].Row, j];
                            }
                            aNeighID = this.Tubes[i].Direction == HXTubeDirection.InScreen ? NSegs - j + 1 : j;
                            this.Tubes[i].Segments[aNeighID].MassflowRateAir = 0.5 * (m_a + m_b);
                            this.Tubes[i].Segments[aNeighID].HRAirIn = (m_a * omegaAir_a + m_b * omegaAir_b) / (m_a + m_b);
                            this.Tubes[i].Segments[aNeighID].hAirIn = (m_a * h_a + m_b * h_b) / (m_a + m_b);
                            this.Tubes[i].Segments[aNeighID].VAir = 0.5 * (v_a + v_b);
                        }
                    }   
                    break;
               }
            
            #endregion

            Trace.WriteLineIf(TraceDetails.TraceInfo, "InitializeAirSide : Exit");
        }



        /// <summary>
        /// Evaluates the user cost correlation named in the material data for this coil. A
        /// failing correlation leaves the cost at zero, so the solve continues.
        /// </summary>
        protected void CalculateUserDefinedCost()
        {
            // Cost inputs combine the coil data with the areas and material volumes from
            // CalculateDimensions, so that method must have run first.
            CoilCostInputs costInputs = new CoilCostInputs();

            costInputs.UserParameters = mHXData.UserParameters;
            costInputs.HXType = (int)mHXData.HXType;
            costInputs.Rows = mHXData.NRows;
            costInputs.Columns = mHXData.NColumns;
            costInputs.TubeConfiguration = mTFGeometryData.Configuration;
            costInputs.FinType = (int)mFinData.FinType;
            costInputs.TubeID = mTFGeometryData.TubeID;
            costInputs.TubeOD = mTFGeometryData.TubeOD;
            costInputs.TubeLength = mTFGeometryData.TubeLength;
            costInputs.TubeHorizontalSpacing = mTFGeometryData.TubeHorizontalSpacing;
            costInputs.TubeVerticalSpacing = mTFGeometryData.TubeVerticalSpacing;
            costInputs.FinThickness = mFinData.FinThickness;
            costInputs.FinSpacing = mFinData.FinSpacing;
            costInputs.CalculatedPrimaryArea = mAirHTArea;
            costInputs.CalculatedSecondaryArea = mSecondaryHTArea;
            costInputs.CalculatedFaceArea = mCoilFaceArea;
            costInputs.CalculatedHXHeight = mHXData.GetCoilHeight();
            costInputs.FinMaterialDensity = mHXData.MaterialData.FinMaterialDensity;
            costInputs.TubeMaterialDensity = mHXData.MaterialData.TubeMaterialDensity;
            costInputs.TotalTubes = mHXData.TotalTubes;
            costInputs.CalculatedTubeMaterialVolume = mTubeMatlVolume;
            costInputs.CalculatedFinMaterialVolume = mFinMatlVolume;
            // Zeroed before the call, so any failure inside it leaves the cost at 0.
            mCost = 0.0;
            try
            {
                // The correlation class is loaded by name from the cost library path and evaluated
                // in one call.
                mCost = mCorrelations.InitializeGetCostCorrelation(mHXData.MaterialData.CostLibraryPath,
                                                                    mHXData.MaterialData.CostCorrelationClassName,
                                                                    costInputs);
            }
            catch (Exception)
            {
                mCost = 0.0;
            }
        }

        /// <summary>
        /// Second law check of the solution: heat flows from the hotter stream to the colder one,
        /// so the air leaving a segment lies between its inlet temperature and the refrigerant
        /// temperatures of the segment (within 0.01 K). The first segment that breaks this is
        /// named in errMessage.
        /// </summary>
        protected bool IsSecondLawObeyed(ref string errMessage)
        {
            // Temperatures may overshoot the bounds by up to 0.01 K before a segment fails.
            const double tolerance = 0.01;
            for (int i = 1; i <= NTubes; i++)
            {
                // Inactive tubes, such as plugged unused ones, are not checked.
                if (!Tubes[i].IsActive)
                    continue;
                for (int s = 1; s <= NSegs; s++)
                {
                    IHXSegment seg = Tubes[i].Segments[s];
                    // Air entering at 300 K with refrigerant at 280 K in and 282 K out gives
                    // bounds of 280 to 300 K, so an air outlet of 300.02 K fails.
                    double tMax = Math.Max(seg.TAirIn, Math.Max(seg.TIn, seg.TOut));
                    double tMin = Math.Min(seg.TAirIn, Math.Min(seg.TIn, seg.TOut));
                    if (seg.TAirOut > tMax + tolerance || seg.TAirOut < tMin - tolerance)
                    {
                        errMessage = "Tube-" + i.ToString() + ", Segment-" + s.ToString() + " : air outlet temperature " + seg.TAirOut.ToString() +
                            " K lies outside the air inlet and refrigerant temperatures (" + tMin.ToString() + " - " + tMax.ToString() + " K).";
                        return false;
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Each head header is labeled as 'In, Out, Above, Below' relative to it's assigned tube.
        /// A reverse U-Bend is specified as having an 'Above' header.
        /// This method loops over the junctions and through a combination of counting/logic can figure out the directions of all the tubes.
        /// As such it can be overridden in child classes to implement more complex heat exchanger geometries.
        /// </summary>
        protected virtual void TrackTubeDirection()
        {
            int i, j;

            // Holds the feeding tube's direction inside the junction loop and is reused after it
            // as the sum of direction magnitudes.
            int instr = 0;
            int total = 0;
            // Each pass copies directions one junction further along the circuit. Passes repeat
            // because a feeding tube may only get its direction from a junction scanned later in
            // the same pass.
            do
            {
                total++;
                for (j = 1; j <= NJunctions; j++)
                {
                    for (i = 1; i <= NTubes; i++)
                    {
                        // If several tubes feed the junction, the last one in tube order supplies
                        // the direction.
                        if (mJTA[j, i] == -1)
                        {
                            // remember the direction of the tube feeding the junction to fill in the opposite
                            instr = (int)Tubes[i].Direction;
                        }
                    }
                    for (i = 1; i <= NTubes; i++)
                    {
                        if (mJTA[j, i] == 1)
                        {
                            // The fed tube gets the opposite direction of its feeder. A feeder
                            // still without a direction passes that on, and a later pass corrects
                            // it.
                            Tubes[i].Direction = (HXTubeDirection)(-instr);
                        }
                    }
                }
                instr = 0;
                // Plugged tubes count with the magnitude of InScreen; all other tubes count with
                // the magnitude of their current direction.
                for (i = 1; i <= NTubes; i++)
                    if (Tubes[i].TubeType == HXTubeEndHeaderType.PluggedUnused)
                        instr += Math.Abs((int)HXTubeDirection.InScreen);
                    else
                        instr += Math.Abs((int)Tubes[i].Direction);
            } while (instr < NTubes && total <= NTubes);
            // If the sum hasn't reached NTubes after NTubes + 1 passes, some tube can't be reached
            // from an inlet, and the solve stops.
            if (total > NTubes)
                throw new ApplicationException("Error tracking tube direction");
        }
    }
}
