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
using MELTEREN.IXSATOR.ConductionSolution;
using MELTEREN.IXSATOR.HXFormats;
using MELTEREN.Units;
using MELTEREN.Fluids;
using System.IO;


namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// This is the right class to derive from if you want to build a finned tube condenser.
    /// 
    /// This class can be extended to build a microchannel condenser code.
    /// </summary>
    public class HXTFCondSolver : HXSolver
    {
        #region member data
        protected ArrayList[,] NayBur;                      // List of all neighbors of tube {i,j} that actuall present in Tubes collection
        protected ArrayList[,] AirNayBur;                   // List of all air side neighbors of tube {i,j} that actuall present in Tubes collection

        protected HXTubeFinGeometryData mTFGeometryData;    // cast of the base class geometry data

        #region Fluid Air Equation Solver

        protected int mGenSolInnerLoopMax = 10;
        protected int mGenSolOuterLoopMax = 20;
        protected double mGenSolNRTolerance = 1e-4;
        protected double mGenSolDPBase1 = 10;
        protected double mGenSolDPBase2 = 20;

        #endregion
        #endregion

        /// <summary>
        /// Constructor
        /// </summary>
        public HXTFCondSolver()
        {
        }

        /// <summary>
        /// Creates the individual tube objects.
        /// </summary>
        protected override void CreateHX() 
        {
            int totalTubes = av.TubeFinGeometryData.NRows * av.TubeFinGeometryData.NColumns;

            // The tube list is rebuilt only when it is missing or its count no longer matches
            // NRows*NColumns, so repeated runs with the same geometry reuse the same list.
            if (au == null || this.Tubes.Count != totalTubes)
            {
                au = new TubeList(aw);

            }
            HXTubeSegmentInputData Inputs = new HXTubeSegmentInputData();
            Inputs.AirProperties = ba;
            Inputs.RefrigerantProperties = az;
            Inputs.Correlations = bb;
            Inputs.FinContactResistance = ax.ContactResistance;
            Inputs.FoulingResistance = av.MaterialData.FoulingResistance;
            Inputs.TubeID = mTFGeometryData.TubeID;
            Inputs.TubeOD = mTFGeometryData.TubeOD;
            Inputs.TubeThermalConductivity = av.MaterialData.TubeThermalConductivity;
            Inputs.TubeLength = mTFGeometryData.TubeLength;
            Inputs.PropertyLibraryName = (MELTEREN.Fluids.LibraryName)av.ApplicationData.PropertyLibraryType;

            //Conduction
            Inputs.FinThermalConductivity = av.MaterialData.FinThermalConductivity;

            //Internal Refrigerant Properties
            Inputs.Refrigerant = this.du;
            Inputs.SecondaryFluid = this.dv;

            //Critical Point Data , added since BRITERIOProps.rhoc returns 0 for G/L whereas for CO2 returns the required value
            Inputs.rhoCrit = az.rhoc(this.du);
            Inputs.PCrit = az.Pc(this.du);
            Inputs.TCrit = az.Tc(this.du);


            HXGTFTube t = null;

            for (int i = 1; i <= this.aw; i++)
            {
                // Each tube gets its own clone of the shared inputs, so a change on one tube's
                // inputs does not reach the others.
                IHXTFSegmentInputData senInputs = (IHXTFSegmentInputData)Inputs.Clone();

                t = new HXGTFTube();
                this.Tubes[i] = t;
                this.Tubes[i].Index = i;

                // Segments must exist before SetTFTubeInputs and later segment-level setup use
                // them.
                this.Tubes[i].Initialize(av.TubeFinGeometryData.NSegments, this.SegmentType);

                t.SetTFTubeInputs(senInputs);
                t.TraceDetails = this.TraceDetails;

                t.TubeType = av.TubeConnections.GetTubeType(i);
                // Internal tubes are given direction In and set inactive so that direction
                // tracking counts them as resolved.
                if (t.TubeType == HXTubeEndHeaderType.Internal)
                {
                    t.Direction = HXTubeDirection.In;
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
            

            // ed is false while inputs are being assigned and turns true only if every step
            // succeeds; any exception leaves it false.
            this.ed = false;

            this.av = (HXData)inputs;
            this.AssignGeometryData(av);
            // Property library paths must be assigned before the correlations and streams that use
            // the property routines.
            if (!this.AssignLibraryPaths(av))
            {
                throw new ApplicationException("Failed to initialize BRITERIOProps with paths : " + av.LibraryPaths.PropertyLibraryPath + "\n Data Path = " + av.LibraryPaths.PropertyLibraryDataPath);
            }
            this.AssignFinData(av);
            this.AssignAirSideData(av);
            if (!this.AssignHTCDPVFData(av))
            {
                throw new ApplicationException("Error initializing correlations." + System.Environment.NewLine + this.ErrorMessage);
            }

            this.AssignMaterialData(av);
            this.AssignStreams(av);
            this.ed = true;
        }
       
        

        /// <summary>
        /// Assign the input data pertaining to the geometry (like  number of tubes, number of segments per tube, tube spacings etc)
        /// </summary>
        /// <param name="hxData"></param>
        protected override void AssignGeometryData(HXData hxData)
        {
            // The geometry is cloned so later edits to the caller's input object do not change
            // this solver's geometry.
            this.mTFGeometryData = (HXTubeFinGeometryData)hxData.TubeFinGeometryData.Clone();


            this.aw = hxData.TotalTubes;
            this.bh = this.mTFGeometryData.TubeVerticalSpacing;
            this.bi = this.mTFGeometryData.TubeHorizontalSpacing;

            this.bg = hxData.JTA;
        }

        /// <summary>
        /// Assign the input data pertaining to the airside (velocities and temperatures that may be distributed).
        /// </summary>
        /// <param name="hxData"></param>
        protected override void AssignAirSideData(HXData hxData)
        {
            this.bc = hxData.AirSideData;
            int totalTubes = this.mTFGeometryData.NRows * this.mTFGeometryData.NColumns;
            // Air arrays are 1-based in both tube and segment, hence the + 1 on each dimension.
            this.mVAir = new double[totalTubes + 1, this.mTFGeometryData.NSegments + 1];
            this.mTAir = new double[totalTubes + 1, this.mTFGeometryData.NSegments + 1];
            this.mRHAir = new double[totalTubes + 1, this.mTFGeometryData.NSegments + 1];

            hxData.AirSideData.GetAirTemperature(this.mTAir);
            hxData.AirSideData.GetAirVelocity(this.mVAir);
            hxData.AirSideData.GetAirMoisture(this.mRHAir);
        }

        /// <summary>
        /// Calculate and save the bend radius of each tube by using the geometry data
        /// </summary>
        protected override void CalculateBendRadius() 
        {
            double xi = 0, yi = 0, xo = 0, yo = 0;
            int col_i, row_i, col_o, row_o;
            bool can_calculate_bendDP = false;
            // Bend pressure drop is switched off only when all three bend factors are exactly
            // zero.
            if (av.BendDPData.RLFactor == 0.0 && av.BendDPData.RTPFactor == 0.0 && av.BendDPData.RVFactor == 0.0) can_calculate_bendDP = false;
            else can_calculate_bendDP = true;
            
            for (int i = 1; i <= NTubes; i++) this.Tubes[i].ShouldCalculateBendDP = can_calculate_bendDP;

            for (int j = 1; j <= NJunctions; j++) 
            {
                for (int i = 1; i <= NTubes; i++) 
                {
                    // bg[j, i] == -1 marks tube i as feeding junction j and 1 marks it as fed from
                    // j; the last matching tube of each kind supplies the bend end points.
                    if (bg[j, i] == -1) 
                    {
                        row_i = this.Tubes[i].Row;
                        col_i = this.Tubes[i].Col;
                        // x is measured in columns of TubeHorizontalSpacing and y downward from
                        // the top row in TubeVerticalSpacing; for Configurations 1 and 5 even
                        // columns shift half a pitch down, and for Configuration 2 half a pitch
                        // up.
                        xi = (col_i - 1) * bi;
                        switch (mTFGeometryData.Configuration)
                        {
                            case 0:
                                yi = (NRows - row_i) * bh;
                                break;
                            case 1:
                            case 5:
                                if (this.Tubes[i].Col % 2 == 0)
                                {
                                    yi = (NRows - row_i - 0.5) * bh;
                                }
                                else
                                {
                                    yi = (NRows - row_i) * bh;
                                }
                                break;
                            case 2:
                                if (this.Tubes[i].Col % 2 == 0)
                                {
                                    yi = (NRows - row_i + 0.5) * bh;
                                }
                                else
                                {
                                    yi = (NRows - row_i) * bh;
                                }
                                break;
                        }
                    }
                    if (bg[j, i] == 1) 
                    {
                        row_o = this.Tubes[i].Row;
                        col_o = this.Tubes[i].Col;
                        xo = (col_o - 1) * bi;

                        switch (mTFGeometryData.Configuration)
                        {
                            case 0:
                                yo = (NRows - row_o) * bh;
                                break;
                            case 1:
                            case 5:
                                if (this.Tubes[i].Col % 2 == 0)
                                {
                                    yo = (NRows - row_o - 0.5) * bh;
                                }
                                else
                                {
                                    yo = (NRows - row_o) * bh;
                                }
                                break;
                            case 2:
                                if (this.Tubes[i].Col % 2 == 0)
                                {

                                    yo = (NRows - row_o + 0.5) * bh;
                                }
                                else
                                {
                                    yo = (NRows - row_o) * bh;
                                }
                                break;
                        }
                    }
                }
                for (int i = 1; i <= NTubes; i++) 
                {
                    if (bg[j, i] == -1) 
                    {
                        // The bend radius is half the straight distance between the two ends; for
                        // tubes 25 mm apart vertically in the same column, this gives 12.5 mm.
                        this.Tubes[i].BendRadius = 0.5 * Math.Sqrt(Math.Pow((xi - xo), 2) + Math.Pow((yi - yo), 2));
                    }
                }
            }
            for (int j = 0; j < NOutletStreams; j++) 
            {
                // Outlet tubes leave through a header and not a bend, so their radius is zeroed
                // after the loop, which could otherwise have set one.
                this.Tubes[bf[j].TubeNumber].BendRadius = 0;
            }
        }

        /// <summary>
        /// Calculate the air side HTC,airside DP, fin efficiency.
        /// </summary>
        protected override void CalculateAirHTCDP() 
        {
            #region locals
            double rhoAir = 0, kAir = 0, muAir = 0, cpAir = 0;
            double[,] HTCs, vairsegs, FEs;
            MELTEREN.IXSATOR.Correlations.AirHTCDPInputs inputs = new MELTEREN.IXSATOR.Correlations.AirHTCDPInputs();
            #endregion

            #region Collect Airside Properties from tube objects
            // Air properties come from the first row, first segment inlet state only, and are used
            // for the whole coil.
            double T = this.mTAir[1, 1];
            double P = bc.Pressure;
            double RH = this.mRHAir[1, 1];
            this.GetSecondaryFluid_TransTPRH(this.dv, T, P, RH, ref rhoAir, ref cpAir, ref kAir, ref muAir);
            inputs.AirConductivity = kAir;
            inputs.AirDensity = rhoAir;
            inputs.AirSpecificHeat = cpAir;
            inputs.AirViscosity = muAir;
            #endregion

            #region Collect other inputs
            inputs.Rows = mTFGeometryData.NRows;
            inputs.Columns = mTFGeometryData.NColumns;
            inputs.Segments = this.NSegs;
            inputs.TotalTubes = av.TotalTubes;
            inputs.TubeOD = mTFGeometryData.TubeOD;
            inputs.TubeLength = mTFGeometryData.TubeLength;
            inputs.TubeVerticalSpacing = mTFGeometryData.TubeVerticalSpacing;
            inputs.TubeHorizontalSpacing = mTFGeometryData.TubeHorizontalSpacing;
            inputs.TubeConfiguration = mTFGeometryData.Configuration;
            inputs.FinType = ax.FinType;
            inputs.FinSpacing = ax.FinSpacing;
            inputs.FinThickness = ax.FinThickness;
            inputs.FinPatternDepth = ax.FinPatternDepth;
            inputs.FinProjectedLength = ax.FinProjectedLength;
            inputs.LouverPitch = ax.LouverPitch;
            inputs.LouverHeight = ax.LouverHeight;
            inputs.SlitCount = ax.SlitCount;
            inputs.SlitHeight = ax.SlitHeight;
            inputs.SlitWidth = ax.SlitWidth;
            inputs.WireDiameter = ax.WireDiameter;
            inputs.FinArea = this.bo;
            inputs.FinHeight = this.bq;
            inputs.TubeArea = this.bp;
            inputs.MinimumFreeFlowArea = this.bt;

            inputs.FaceArea = this.bs;
            #endregion

            HTCs = new double[NTubes + 1, NSegs + 1];
            vairsegs = new double[NTubes + 1, NSegs + 1];
            FEs = new double[NTubes + 1, NSegs + 1];

            inputs.AirAvgVelocity = this.ee;
            inputs.TubeIDs = mTFGeometryData.TubeIDs;
            inputs.TubeODs = mTFGeometryData.TubeODs;

            for (int i = 1; i <= NTubes; i++)
            {
                for (int s = 1; s <= NSegs; s++)
                {
                    vairsegs[i, s] = Tubes[i].Segments[s].VAir;
                }
            }
            // Segment air velocities must already be set, normally by InitializeAirSide, before
            // the pressure-drop and HTC correlations read them.
            bu = bb.GetAirDP(inputs, vairsegs);

            #region AHTC

            bb.GetAirHTC(inputs, vairsegs, HTCs);

            // sanity check for super silly input values
            if (HTCs[1, 1] <= 0 || double.IsNaN(HTCs[1, 1])) throw new ApplicationException(Resources.ERRMSG_ZERONAN_AIRHTC); 

            #endregion

            #region fin effectiveness
            FinEfficiencyInputs finEfficiencyInputs = new FinEfficiencyInputs();
            finEfficiencyInputs.FinCollarType = this.ax.CollarType;
            finEfficiencyInputs.FinHasHoles = this.ax.HasHoles;
            finEfficiencyInputs.Columns = mTFGeometryData.NColumns;
            finEfficiencyInputs.FinPatternDepth = this.ax.FinPatternDepth;
            finEfficiencyInputs.FinProjectedLength = this.ax.FinProjectedLength;
            finEfficiencyInputs.FinSpacing = this.ax.FinSpacing;
            finEfficiencyInputs.FinThickness = this.ax.FinThickness;
            finEfficiencyInputs.FinType = this.ax.FinType;
            finEfficiencyInputs.Refrigerant = (int)du;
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
            finEfficiencyInputs.TubeArea = this.bp;
            finEfficiencyInputs.FinArea = this.bo;
            finEfficiencyInputs.Segments = NSegs;

            // The fin efficiency correlation must be initialised with the fin data before
            // GetFinEfficiency, which uses the HTCs just computed.
            if (!bb.InitializeFinEfficiency(ax))
                throw new ApplicationException("Failed to initialize fin efficiency correlation");

            bb.GetFinEfficiency(finEfficiencyInputs, HTCs, FEs);
            for (int i = 1; i <= NTubes; i++) {
                for (int s = 1; s <= NSegs; s++) {
                    Tubes[i].Segments[s].FinEffectiveness = FEs[i, s];
                    Tubes[i].Segments[s].AHTC = HTCs[i, s];
                }
            }
            #endregion
        }

        /// <summary>
        /// Calculate the coil dimensions: tube and fin areas, free flow area, face area and the averaged inlet air conditions.
        /// </summary>
        protected override void CalculateDimensions()
        {            
            double finPitch, finRatio, baseArea;
            int i, j, numberFins;
            double l, diagonalPitch, holeArea, wavyFinLength, wavesPerWidth, waveLength;
            double tubeFinRatio = 0;
            double avgTubeOD = 0;
            int a;

            // average tube OD
            for (a = 1; a <= NTubes; a++)
                avgTubeOD += av.TubeFinGeometryData.TubeODs[a] / NTubes;

            // average cross section of the tube OD
            double tubeCrossSection = 0;
            for (a = 1; a <= NTubes; a++)
                tubeCrossSection += 0.25 * Math.PI * Math.Pow(av.TubeFinGeometryData.TubeODs[a], 2) / NTubes;

            // average tube ID
            double avgTubeID = 0;
            for (a = 1; a <= NTubes; a++)
                avgTubeID += av.TubeFinGeometryData.TubeIDs[a] / NTubes;

            // tube axial length
            l = mTFGeometryData.TubeLength;

            // The bare tube area
            baseArea = Math.PI * avgTubeOD * l;

            // Effective Fin Spacing
            double FR = ax.FinSpacing;
            double PF = ax.FinThickness;
            finPitch = FR + PF;

            // the number of fins per tube
            numberFins = (int)(l / finPitch);

            // tube area not covered by the fins
            bp = Math.PI * avgTubeOD * (l - numberFins * PF) * NTubes;

            // coil width and height
            br = NCols * bi;
            bq = NRows * bh;
            eh = br * bq * l;

            // Each segment faces one vertical tube pitch over 1/NSegs of the tube length; this is
            // used to turn velocity into volume flow.
            double areaPerSegment = mTFGeometryData.TubeVerticalSpacing * l / NSegs;
            double airVolumeFlow = 0;

            // face area
            bs = l * NRows * mTFGeometryData.TubeVerticalSpacing;

            for (a = 1; a <= NTubes; a++)
                dm += av.TotalTubes * avgTubeID * Math.PI * 0.5 * (mTFGeometryData.TubeODs[a] - mTFGeometryData.TubeIDs[a]);

            dl = ax.FinThickness * (1.0 / (ax.FinThickness + ax.FinSpacing)) * mTFGeometryData.TubeLength * bq * br;

            #region minimum free flow area
            // The gaps across the face and along the diagonal are each cut by the fraction of
            // length blocked by fins, PF*numberFins/l.
            double diagonalGap = Math.Sqrt(Math.Pow(bh / 2, 2) + bi * bi) - avgTubeOD - (bh - avgTubeOD) * PF * numberFins / l;
            double transverseGap = bh - avgTubeOD - (bh - avgTubeOD) * PF * numberFins / l;
            double halfGap = transverseGap / 2;
            double minGap = 2 * halfGap < 2 * diagonalGap ? 2 * halfGap : 2 * diagonalGap;
            // Configuration 0 is inline, with one transverse gap per row; staggered layouts use
            // the smaller of the transverse and diagonal gaps for all but one row.
            if (mTFGeometryData.Configuration == 0)
                bt = transverseGap * l * bq / bh;
            else
                bt = ((bq / bh - 1) * minGap + transverseGap) * l;
            #endregion

            #region average inlet air conditions
            double sumV = 0, sumT = 0, sumRH = 0;
            // Inlet averages run over the rows of the first column only, the face the air enters.
            for (i = 1; i <= NRows; i++)
            {
                for (j = 1; j <= NSegs; j++)
                {
                    sumV += mVAir[i, j];
                    sumT += mTAir[i, j];
                    sumRH += mRHAir[i, j];
                    airVolumeFlow += areaPerSegment * mVAir[i, j];
                }
            }
            double cellCount = NRows * NSegs;
            ee = sumV / cellCount;
            ef = sumT / cellCount;
            eg = sumRH / cellCount;
            di = airVolumeFlow;
            if (dv == Refrigerant.Air)
            {
                double rhoAir = ba.rho_TPRH(ef, 101325, eg, UnitSystem.SI);
                // The volume flow is scaled by the ratio of actual air density at 101325 Pa to the
                // constant 1.19409, giving a density-referenced flow.
                dj = di * rhoAir / 1.19409;
            }
            else
            {
                dj = di;
            }
            #endregion

            #region plain fin areas
            if (ax.FinType == 0)
            {
                double tubeCount = mTFGeometryData.NColumns * mTFGeometryData.NRows;
                // finnedTubeCount equals tubeCount, so the collar term in finAreaPerFin is always
                // zero.
                double finnedTubeCount = tubeCount;
                double coilHeight = mTFGeometryData.NRows * mTFGeometryData.TubeVerticalSpacing;
                double coilDepth = mTFGeometryData.NColumns * mTFGeometryData.TubeHorizontalSpacing;
                double finsPerTube = mTFGeometryData.TubeLength / (ax.FinSpacing + ax.FinThickness);
                double collarLength;
                switch ((FinCollarType)ax.CollarType)
                {
                    case FinCollarType.None:
                        collarLength = ax.FinThickness;
                        break;
                    case FinCollarType.Full:
                        collarLength = ax.FinSpacing;
                        break;
                    case FinCollarType.Half:
                        collarLength = ax.FinSpacing / 2;
                        break;
                    default:
                        // Unknown collar types fall back to the fin thickness, the same as None.
                        collarLength = PF;
                        break;
                }
                double finAreaPerFin = coilHeight * coilDepth * 1e6 / 500000
                    - finnedTubeCount * 1e6 * (avgTubeOD + 2 * PF) * (avgTubeOD + 2 * PF) / 636688
                    + (avgTubeOD + 2 * PF) * (finnedTubeCount - tubeCount) * collarLength * 1e6 / 318344;
                dr = finsPerTube * finAreaPerFin;
                dq = (tubeCount * avgTubeOD * l * 1e6 - tubeCount * finsPerTube * PF * 1e6 * (avgTubeOD - 2 * collarLength)) / 318344;
            }
            else
            {
                dq = 0;
                dr = 0;
            }
            #endregion

            #region fin area and fin ratio
            // Combinations not listed in these switches leave bo and dh at their previous values
            // and tubeFinRatio at 0.
            switch (ax.HasHoles)
            {
                case 0:
                    switch (ax.FinType)
                    {
                        case 0:
                        case 3:
                        case 4:
                            // The factor 2 counts both faces of each fin; the tube holes are
                            // removed from the fin face area.
                            bo = 2.0 * numberFins * (br * bq - NTubes * tubeCrossSection);
                            dh = bp + bo;
                            finRatio = dh / (NTubes * baseArea);
                            tubeFinRatio = finRatio;
                            break;
                        case 1:
                            // Wavy fins lengthen the fin along the air path by the ratio of wave
                            // length to wave pitch.
                            wavesPerWidth = br / mxf;
                            waveLength = Math.Sqrt(mxf * mxf + mpd * mpd);
                            wavyFinLength = wavesPerWidth * waveLength;
                            bo = 2.0 * numberFins * (wavyFinLength * bq - NTubes * tubeCrossSection);
                            dh = bp + bo;
                            finRatio = dh / (NTubes * baseArea);
                            tubeFinRatio = finRatio;
                            break;
                    }
                    break;
                case 1:
                    switch (ax.FinType)
                    {
                        case 0:
                            diagonalPitch = Math.Sqrt(Math.Pow(0.5 * bh, 2) + Math.Pow(bi, 2));
                            // With holes, half of each tube's area plus a diagonal strip is
                            // removed from the fin.
                            holeArea = diagonalPitch * avgTubeOD + tubeCrossSection;
                            bo = 2.0 * numberFins * (br * bq - 0.5 * NTubes * holeArea);
                            dh = bp + bo;
                            finRatio = dh / (NTubes * baseArea);
                            tubeFinRatio = finRatio;
                            break;
                        case 1:
                            diagonalPitch = Math.Sqrt(Math.Pow(0.5 * bh, 2) + Math.Pow(bi, 2));
                            holeArea = diagonalPitch * avgTubeOD + tubeCrossSection;
                            wavesPerWidth = br / mxf;
                            waveLength = Math.Sqrt(mxf * mxf + mpd * mpd);
                            wavyFinLength = wavesPerWidth * waveLength;
                            bo = 2.0 * numberFins * (wavyFinLength * bq - 0.5 * NTubes * holeArea);
                            dh = bp + bo;
                            finRatio = dh / (NTubes * baseArea);
                            tubeFinRatio = finRatio;
                            break;
                    }
                    break;
            }
            #endregion

            // Every segment of every tube gets the same coil-averaged fin ratio.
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
            // Internal tubes are marked as checked up front because they need not have exactly one
            // junction in and one out.
            bool[] tubeAssigned = new bool[NTubes + 1];
            for (int i = 1; i <= NTubes; i++) 
            {
                tubeAssigned[i] = false;
                if (this.Tubes[i].TubeType == HXTubeEndHeaderType.Internal) 
                {
                    tubeAssigned[i] = true;
                }
            }
            for (int i = 1; i <= NTubes; i++) 
            {
                for (int k = 1; k <= NInletStreams; k++) 
                {
                    if (i == be[k - 1].TubeNumber) 
                    {
                        int instr = 0;
                        for (int j = 1; j <= NJunctions; j++)
                            if (bg[j, i] == -1) instr++;
                        // An inlet tube must feed exactly one junction, marked -1, and an outlet
                        // tube must leave exactly one, marked 1.
                        if (instr != 1) throw new ApplicationException("Invalid JTA");
                        tubeAssigned[i] = true;
                    }
                }
                for (int k = 1; k <= NOutletStreams; k++) 
                {
                    if (i == bf[k - 1].TubeNumber) 
                    {
                        int instr = 0;
                        for (int j = 1; j <= NJunctions; j++)
                            if (bg[j, i] == 1) instr++;
                        if (instr != 1) throw new ApplicationException("Invalid JTA. Outlet streams scan.");
                        tubeAssigned[i] = true;
                    }
                }
            }
            for (int i = 1; i <= NTubes; i++) 
            {
                if (!tubeAssigned[i]) 
                {
                    int tstr = 0;
                    long instr = 0, tinstr = 0;
                    for (int j = 1; j <= NJunctions; j++) 
                    {
                        if (bg[j, i] == -1) 
                            instr++;
                        else if (bg[j, i] == 1) 
                            tinstr++;
                    }
                    // Every other tube must have exactly one junction it feeds and one it is fed
                    // from, so each circuit forms a single chain.
                    if (instr != 1 || tinstr != 1)
                        throw new ApplicationException("Invalid JTA. Second Scan");
                    else
                        tubeAssigned[i] = true;
                }
            }
            // Every junction needs at least one feeding tube and one fed tube, or direction
            // tracking could not pass through it.
            for (int j = 1; j <= NJunctions; j++) 
            {
                int instr = 0;
                for (int i = 1; i <= NTubes; i++) 
                    if (bg[j, i] == -1) instr++;
                if (instr < 1) throw new ApplicationException("Invalid JTA");

                instr = 0;
                for (int i = 1; i <= NTubes; i++) 
                    if (bg[j, i] == 1) instr++;
                if (instr < 1) throw new ApplicationException("Invalid JTA");
            }

            #region Set up the tube directions and row/columns
            // Directions of inlet tubes must be set before TrackTubeDirection, which spreads them
            // through the junctions.
            foreach (HXStream stream in av.InletStreams)
                this.Tubes[stream.TubeNumber].Direction = stream.Direction;

            TrackTubeDirection();

            #region Setup Rows and Columns of tube - this will break if someone conceives of a non-rectilinear heat exchanger!!!
            // Rbb numbers tubes in groups of 2*NRows - 1 per column pair: the first NRows go to
            // the odd column and the rest to the even one.
            int O = 2 * NRows - 1; // need these when we are in a return bend config.
            for (int i = 1; i <= NTubes; i++) 
            {
                // The first NRows tubes are column 1 in every configuration, including Rbb, where
                // Q equals i for them.
                if (i <= NRows)
                {
                    this.Tubes[i].Col = 1;
                    this.Tubes[i].Row = i;
                }
                else
                {
                    if (mTFGeometryData.Configuration != 5) // everything but rbb
                    {
                        // Outside Rbb, tubes fill column by column; with NRows 4, tube 6 is column
                        // 2, row 2.
                        this.Tubes[i].Col = (i - 1) / NRows + 1;
                        this.Tubes[i].Row = i - NRows * (this.Tubes[i].Col - 1);
                    }
                    else // rbb - complicated by having some of the inlets and outlets on the bottom
                    {
                        int P, Q;
                        // P is the 1-based column pair of tube i; with NRows 3 and O 5, tube 7
                        // gives P 2 and Q 2, so column 3, row 2.
                        P = (i % O == 0) ? i / O : i / O + 1;
                        Q = i - (P - 1) * O;

                        if (Q <= NRows)
                        {
                            this.Tubes[i].Col = 2 * P - 1;
                            this.Tubes[i].Row = Q;
                        }
                        else
                        {
                            // Tubes beyond NRows in a group go to the even column, which has one
                            // row fewer, so Row runs from 1 to NRows - 1.
                            this.Tubes[i].Col = 2 * P;
                            this.Tubes[i].Row = Q - NRows;
                        }
                    }
                }
            }
            #endregion
            #endregion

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
            // When no refrigerant is set, tube inlet conditions are left unchanged.
            if (this.du == Refrigerant.None)
                return;

             #region for Glycols: not a good idea to use a distributor
             // Glycols and user fluids allow only even feed and a subcooled inlet state; inlet
             // enthalpy is set to 0 and only pressure and temperature are used.
             if (BRITERIOProps.IsGlycol(this.du) || BRITERIOProps.IsUserRefrigerant(this.du))
             {
                 if (bd.InletTubeFlowType != HXInletTubeFlowType.Even)
                     throw new ApplicationException("This value for InletFlowType is not supported for glycols and singlephase fluids.");

                 for (i = 0; i < NInletStreams; i++)
                 {
                     this.Tubes[be[i].TubeNumber].MassflowRate = be[i].StreamState.MassFlowRate;
                     this.Tubes[be[i].TubeNumber].Direction = be[i].Direction;
                     if (be[i].StreamState.FluidStateParameter == FluidStateParameter.Subcooled)
                     {
                         this.Tubes[be[i].TubeNumber].PIn = be[i].StreamState.Pressure;
                         this.Tubes[be[i].TubeNumber].TIn = be[i].StreamState.Temperature;
                         this.Tubes[be[i].TubeNumber].hIn = 0;
                     }
                     else
                         throw new ApplicationException("Glycols must have inlet state as single phase.");
                 }
                 return;
             }
             #endregion

             #region even distribution
             if (bd.InletTubeFlowType == HXInletTubeFlowType.Even)
             {
                 for (i = 0; i < NInletStreams; i++)
                 {
                     this.Tubes[be[i].TubeNumber].MassflowRate = be[i].StreamState.MassFlowRate;
                     this.Tubes[be[i].TubeNumber].Direction = be[i].Direction;

                     #region get tube properties for glycol, subcooled, superheated, twophase states
                     GetInletStreamProperties(be[i].StreamState, this.az, this.du, ref Pin, ref Tin, ref xin, ref hin);
                     #endregion

                     this.Tubes[be[i].TubeNumber].PIn = Pin;
                     this.Tubes[be[i].TubeNumber].hIn = hin;
                     this.Tubes[be[i].TubeNumber].qIn = xin;
                     be[i].StreamState.Temperature = Tin;
                     be[i].StreamState.Pressure = Pin;
                     // The outlet state is seeded with the inlet state as a starting guess for the
                     // tube solution.
                     this.Tubes[be[i].TubeNumber].POut = Pin;
                     this.Tubes[be[i].TubeNumber].hOut = hin;                    
                }
                return;
            }
            #endregion

            #region distributor - the connecting tube pressure drop sets the tube inlet pressure
            else if (bd.InletTubeFlowType == HXInletTubeFlowType.Distributor)
            {
                HXTFMCCorrelations distributorCorrelations = new HXTFMCCorrelations(HeatExchangerType.Condenser);
                if (!distributorCorrelations.InitializeDP(bd.CapillaryDPData))
                    throw new ApplicationException("Failed to initialize pressure drop correlations for distributor tubes.");

                // The distributor mass flow is split equally among the inlet tubes; with 0.06 kg/s
                // over 3 tubes each gets 0.02 kg/s.
                double massFlowPerTube = bd.DistributorInletStream.StreamState.MassFlowRate / be.Count;

                GetInletStreamProperties(bd.DistributorInletStream.StreamState, this.az, this.du, ref Pin, ref Tin, ref xin, ref hin);
                bd.DistributorInletStream.StreamState.Pressure = Pin;
                bd.DistributorInletStream.StreamState.Temperature = Tin;
                bd.DistributorInletStream.StreamState.Quality = xin;

                RefrigerantHTCDPInputs dpInputs = new RefrigerantHTCDPInputs();
                dpInputs.HXType = 0;
                dpInputs.ThermalConductivity = this.mMaterialData.TubeThermalConductivity;
                dpInputs.Quality = xin;
                dpInputs.Refrigerant = (int)this.du;
                dpInputs.Pressure = Pin;
                dpInputs.Temperature = Tin;
                dpInputs.MassFlowRate = massFlowPerTube;

                RefrigerantHTCDPDelegate dpFunction = null;
                double distributorEnthalpy = hin;
                // The pressure-drop correlation is chosen once from the distributor inlet quality:
                // liquid at or below 0, vapour at or above 1, two-phase in between.
                if (xin <= 0)
                {
                    HXSegment.FillSinglePhaseDPProperties(this.az, this.du, Pin, Tin, xin, dpInputs);
                    dpFunction = new RefrigerantHTCDPDelegate(distributorCorrelations.GetRLDP);
                }
                else if (xin >= 1)
                {
                    HXSegment.FillSinglePhaseDPProperties(this.az, this.du, Pin, Tin, xin, dpInputs);
                    dpFunction = new RefrigerantHTCDPDelegate(distributorCorrelations.GetRVDP);
                }
                else
                {
                    HXSegment.FillTwoPhaseDPProperties(this.az, this.du, Pin, dpInputs);
                    dpFunction = new RefrigerantHTCDPDelegate(distributorCorrelations.GetRTPDP);
                }

                for (i = 0; i < NInletStreams; i++)
                {
                    this.Tubes[be[i].TubeNumber].MassflowRate = massFlowPerTube;
                    this.Tubes[be[i].TubeNumber].Direction = be[i].Direction;

                    // connecting tube dimensions
                    dpInputs.SegmentLength = be[i].ConnectingTubeLength;
                    dpInputs.TubeID = be[i].ConnectingTubeID;
                    dpInputs.TubePortHydraulicDiameter = dpInputs.TubeID;
                    dpInputs.TubePortCrossSectionArea = Math.PI * dpInputs.TubeID * dpInputs.TubeID * 0.25;

                    double connectingTubeDP = dpFunction(dpInputs);
                    if (double.IsNaN(connectingTubeDP) || double.IsInfinity(connectingTubeDP))
                        throw new ApplicationException("HXTFSolver.UpdateInletBC : NaN pressure drop encountered during calculation for connecting tubes.");

                    // Each tube inlet is set at the distributor pressure minus that tube's own
                    // connecting-tube drop, at the distributor enthalpy.
                    double tubeInletPressure = bd.DistributorInletStream.StreamState.Pressure - connectingTubeDP;
                    // Only pressure changes through the connecting tube; the enthalpy is kept, so
                    // the temperature and quality are recomputed at the lower pressure.
                    be[i].StreamState.SetFluidState(FluidStateParameter.Enthalpy, tubeInletPressure, distributorEnthalpy, 0);

                    GetInletStreamProperties(be[i].StreamState, this.az, this.du, ref Pin, ref Tin, ref xin, ref hin);

                    this.Tubes[be[i].TubeNumber].PIn = Pin;
                    this.Tubes[be[i].TubeNumber].hIn = hin;
                    this.Tubes[be[i].TubeNumber].qIn = xin;
                    be[i].StreamState.Temperature = Tin;
                    be[i].StreamState.Pressure = Pin;
                    this.Tubes[be[i].TubeNumber].POut = Pin;
                    this.Tubes[be[i].TubeNumber].hOut = hin;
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
            // Only outlet pressures are fixed; outlet enthalpies come from the tube solution.
            for (i = 0; i < NOutletStreams; i++)
                this.Tubes[bf[i].TubeNumber].POut = bf[i].StreamState.Pressure;
            #endregion
        }

        /// <summary>
        /// Compute the successive air side RMS order of the residuals. 
        /// </summary>
        protected double SuccessiveAirSide()
        {
            Trace.WriteLineIf(TraceDetails.TraceVerbose, "HXTFSolver.SuccessiveAirSide : Enter");
            int i, s;
            double m_a, m_b, h_a, h_b, omegaAir_a, omegaAir_b;
            double air_enthalpy_residual = 0;
            int aNeighNum; // this represents a-neighbour num
            // The downstream neighbour (aNeighNum) of # tube#  is normally just tube #1 less than tube #: #, however,
            // this is complicated by the rectangular arrays and,
            // this is further complicated by the first row in the rbb coil

            double TotalEnthalpyMRMSOrder; // the value that will end up getting returned.

            TubeConfiguration conf = (TubeConfiguration)mTFGeometryData.Configuration;

            try
            {
                switch (conf)
                {
                    case TubeConfiguration.Circular:
                        air_enthalpy_residual = 0;
                        for (i = 1; i <= this.NTubes; i++)
                        {
                            // Tubes of the first column take their inlet air from
                            // InitializeAirSide, so only columns after the first are overwritten
                            // from upstream tubes.
                            if (i > this.NRows)
                            {
                                for (s = 1; s <= NSegs; s++)
                                {
                                    // For Circular, the upstream tube is the same row one column
                                    // earlier; with NRows 4, tube 7 in column 2, row 3 reads from
                                    // tube 3.
                                    aNeighNum = this.au[i].Row + (this.au[i].Col - 2) * this.NRows; // see note above
                                    // The product of two directions is 1 only when both tubes run
                                    // the same way, so segment s lines up with segment s;
                                    // otherwise segment numbering is reversed and s maps to NSegs
                                    // - s + 1.
                                    if ((int)au[i].Direction * (int)this.au[aNeighNum].Direction == 1)
                                    {
                                        air_enthalpy_residual += Math.Abs(au[i].Segments[s].hAirIn - au[aNeighNum].Segments[s].hAirOut);
                                        au[i].Segments[s].hAirIn = au[aNeighNum].Segments[s].hAirOut;
                                        au[i].Segments[s].HRAirIn = au[aNeighNum].Segments[s].HRAirOut;
                                    }
                                    else
                                    {
                                        air_enthalpy_residual += Math.Abs(au[i].Segments[s].hAirIn - au[aNeighNum].Segments[NSegs - s + 1].hAirOut);
                                        au[i].Segments[s].hAirIn = au[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                        au[i].Segments[s].HRAirIn = au[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                    }
                                }
                            }
                        }
                        break;

                    case TubeConfiguration.Square:
                        air_enthalpy_residual = 0;
                        for (i = 1; i <= this.Tubes.Count; i++)
                        {
                            if (i > NRows)
                            {
                                for (s = 1; s <= NSegs; s++)
                                {
                                    if (au[i].Col % 2 == 0)
                                    {
                                        // In Square, even columns are offset so that a tube sits
                                        // between rows Row and Row + 1 of the previous column; the
                                        // bottom row has only one upstream tube.
                                        if (au[i].Row < NRows)
                                        {
                                            aNeighNum = au[i].Row + (au[i].Col - 2) * NRows; // tube upstream and to the right
                                            int bNeighNum = au[i].Row + (au[i].Col - 2) * NRows + 1; // tube upstream and to the left

                                            if ((int)au[i].Direction * (int)au[aNeighNum].Direction == 1)
                                            {
                                                m_a = au[aNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_a = au[aNeighNum].Segments[s].HRAirOut;
                                                h_a = au[aNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_a = au[aNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_a = au[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_a = au[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                            if ((int)au[i].Direction * (int)au[bNeighNum].Direction == 1)
                                            {
                                                m_b = au[bNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_b = au[bNeighNum].Segments[s].HRAirOut;
                                                h_b = au[bNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_b = au[bNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_b = au[bNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_b = au[bNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                        }
                                        else //treat last tube in column differently;
                                        { //there is only one upstream tube;
                                            aNeighNum = au[i].Row + (au[i].Col - 2) * NRows;
                                            int bNeighNum = au[i].Row + (au[i].Col - 2) * NRows;

                                            if ((int)au[i].Direction * (int)au[aNeighNum].Direction == 1)
                                            {
                                                m_a = au[aNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_a = au[aNeighNum].Segments[s].HRAirOut;
                                                h_a = au[aNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_a = au[aNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_a = au[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_a = au[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                            if ((int)au[i].Direction * (int)au[bNeighNum].Direction == 1)
                                            {
                                                m_b = au[bNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_b = au[bNeighNum].Segments[s].HRAirOut;
                                                h_b = au[bNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_b = au[bNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_b = au[bNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_b = au[bNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                        }
                                    }
                                    else
                                    {
                                        // Odd columns in Square mix rows Row - 1 and Row of the
                                        // previous column; the top row has only one upstream
                                        // neighbour.
                                        if (au[i].Row > 1)
                                        {
                                            aNeighNum = au[i].Row + (au[i].Col - 2) * NRows - 1; // tube upstream and to the left (upper)
                                            int bNeighNum = au[i].Row + (au[i].Col - 2) * NRows; // tube upstream and to the right (lower)

                                            if ((int)au[i].Direction * (int)au[aNeighNum].Direction == 1)
                                            {
                                                m_a = au[aNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_a = au[aNeighNum].Segments[s].HRAirOut;
                                                h_a = au[aNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_a = au[aNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_a = au[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_a = au[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                            if ((int)au[i].Direction * (int)au[bNeighNum].Direction == 1)
                                            {
                                                m_b = au[bNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_b = au[bNeighNum].Segments[s].HRAirOut;
                                                h_b = au[bNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_b = au[bNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_b = au[bNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_b = au[bNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                        }
                                        else //treat first tube in column differently;
                                        { //there is only one upstream tube;
                                            aNeighNum = au[i].Row + (au[i].Col - 2) * NRows;
                                            int bNeighNum = au[i].Row + (au[i].Col - 2) * NRows; //there is only one upstream connection

                                            if ((int)au[i].Direction * (int)au[aNeighNum].Direction == 1)
                                            {
                                                m_a = au[aNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_a = au[aNeighNum].Segments[s].HRAirOut;
                                                h_a = au[aNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_a = au[aNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_a = au[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_a = au[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                            if ((int)au[i].Direction * (int)au[bNeighNum].Direction == 1)
                                            {
                                                m_b = au[bNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_b = au[bNeighNum].Segments[s].HRAirOut;
                                                h_b = au[bNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_b = au[bNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_b = au[bNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_b = au[bNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                        }
                                    }
                                    // Here we are taking the flow from m_a and m_b to create m_air in local segment
                                    air_enthalpy_residual += Math.Abs(au[i].Segments[s].hAirIn - (m_a * h_a + m_b * h_b) / (m_a + m_b));
                                    // The segment air mass flow is the mean of the two upstream
                                    // flows, while enthalpy and humidity ratio are mass-weighted;
                                    // when both neighbours are the same tube this reduces to
                                    // copying that tube's outlet.
                                    au[i].Segments[s].MassflowRateAir = 0.5 * (m_a + m_b); // called factor
                                    au[i].Segments[s].hAirIn = (m_a * h_a + m_b * h_b) / (m_a + m_b);
                                    au[i].Segments[s].HRAirIn = (m_a * omegaAir_a + m_b * omegaAir_b) / (m_a + m_b);
                                }// that was all the segments of tube #i
                            }
                        }
                        break;

                    case TubeConfiguration.Stag:
                        air_enthalpy_residual = 0;
                        for (i = 1; i <= this.Tubes.Count; i++)
                        {
                            if (i > NRows)
                            {
                                for (s = 1; s <= NSegs; s++)
                                {
                                    if (au[i].Col % 2 == 0)
                                    {
                                        // Stag uses the mirror of Square: even columns mix Row - 1
                                        // and Row, and odd columns mix Row and Row + 1.
                                        if (au[i].Row > 1)
                                        {
                                            aNeighNum = au[i].Row + (au[i].Col - 2) * NRows - 1;
                                            int bNeighNum = au[i].Row + (au[i].Col - 2) * NRows;

                                            if ((int)au[i].Direction * (int)au[aNeighNum].Direction == 1)
                                            {
                                                m_a = au[aNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_a = au[aNeighNum].Segments[s].HRAirOut;
                                                h_a = au[aNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_a = au[aNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_a = au[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_a = au[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                            if ((int)au[i].Direction * (int)au[bNeighNum].Direction == 1)
                                            {
                                                m_b = au[bNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_b = au[bNeighNum].Segments[s].HRAirOut;
                                                h_b = au[bNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_b = au[bNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_b = au[bNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_b = au[bNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                        }
                                        else //treat first tube in column differently;
                                        { //there is only one upstream tube;
                                            aNeighNum = au[i].Row + (au[i].Col - 2) * NRows;
                                            int bNeighNum = au[i].Row + (au[i].Col - 2) * NRows;

                                            if ((int)au[i].Direction * (int)au[aNeighNum].Direction == 1)
                                            {
                                                m_a = au[aNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_a = au[aNeighNum].Segments[s].HRAirOut;
                                                h_a = au[aNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_a = au[aNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_a = au[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_a = au[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                            if ((int)au[i].Direction * (int)au[bNeighNum].Direction == 1)
                                            {
                                                m_b = au[bNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_b = au[bNeighNum].Segments[s].HRAirOut;
                                                h_b = au[bNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_b = au[bNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_b = au[bNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_b = au[bNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                        }
                                    }
                                    else
                                    {
                                        if (au[i].Row < NRows)
                                        {
                                            aNeighNum = au[i].Row + (au[i].Col - 2) * NRows;
                                            int bNeighNum = au[i].Row + (au[i].Col - 2) * NRows + 1;

                                            if ((int)au[i].Direction * (int)au[aNeighNum].Direction == 1)
                                            {
                                                m_a = au[aNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_a = au[aNeighNum].Segments[s].HRAirOut;
                                                h_a = au[aNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_a = au[aNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_a = au[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_a = au[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                            if ((int)au[i].Direction * (int)au[bNeighNum].Direction == 1)
                                            {
                                                m_b = au[bNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_b = au[bNeighNum].Segments[s].HRAirOut;
                                                h_b = au[bNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_b = au[bNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_b = au[bNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_b = au[bNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                        }
                                        else //treat last tube in column differently;
                                        { //there is only one upstream tube;
                                            aNeighNum = au[i].Row + (au[i].Col - 2) * NRows;
                                            int bNeighNum = au[i].Row + (au[i].Col - 2) * NRows;

                                            if ((int)au[i].Direction * (int)au[aNeighNum].Direction == 1)
                                            {
                                                m_a = au[aNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_a = au[aNeighNum].Segments[s].HRAirOut;
                                                h_a = au[aNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_a = au[aNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_a = au[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_a = au[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                            if ((int)au[i].Direction * (int)au[bNeighNum].Direction == 1)
                                            {
                                                m_b = au[bNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_b = au[bNeighNum].Segments[s].HRAirOut;
                                                h_b = au[bNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_b = au[bNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_b = au[bNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_b = au[bNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                        }
                                    }
                                    air_enthalpy_residual += Math.Abs(au[i].Segments[s].hAirIn - (m_a * h_a + m_b * h_b) / (m_a + m_b));
                                    au[i].Segments[s].MassflowRateAir = 0.5 * (m_a + m_b); // called factor
                                    au[i].Segments[s].hAirIn = (m_a * h_a + m_b * h_b) / (m_a + m_b);
                                    au[i].Segments[s].HRAirIn = (m_a * omegaAir_a + m_b * omegaAir_b) / (m_a + m_b);
                                } //end of this segment
                            }
                        }
                        break;

                    case TubeConfiguration.Rbb:
                        air_enthalpy_residual = 0;
                        for (i = 1; i <= this.Tubes.Count; i++)
                        {
                            if (i > NRows)
                            {
                                if (au[i].Col % 2 == 0)
                                {
                                    // In Rbb numbering each pair of columns holds 2*NRows - 1
                                    // tubes; even column c reads from the odd column before it,
                                    // whose tubes start at (2*NRows - 1)*((c - 2)/2); with NRows
                                    // 3, column 2, row 1 uses tubes 1 and 2.
                                    aNeighNum = au[i].Row + (2 * NRows - 1) * ((au[i].Col - 2) / 2);
                                    int bNeighNum = aNeighNum + 1;
                                    for (s = 1; s <= NSegs; s++)
                                    {
                                        if ((int)au[i].Direction * (int)au[aNeighNum].Direction == 1)
                                        {
                                            m_a = au[aNeighNum].Segments[s].MassflowRateAir;
                                            omegaAir_a = au[aNeighNum].Segments[s].HRAirOut;
                                            h_a = au[aNeighNum].Segments[s].hAirOut;
                                        }
                                        else
                                        {
                                            m_a = au[aNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                            omegaAir_a = au[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                            h_a = au[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                        }
                                        if ((int)au[i].Direction * (int)au[bNeighNum].Direction == 1)
                                        {
                                            m_b = au[bNeighNum].Segments[s].MassflowRateAir;
                                            omegaAir_b = au[bNeighNum].Segments[s].HRAirOut;
                                            h_b = au[bNeighNum].Segments[s].hAirOut;
                                        }
                                        else
                                        {
                                            m_b = au[bNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                            omegaAir_b = au[bNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                            h_b = au[bNeighNum].Segments[NSegs - s + 1].hAirOut;
                                        }
                                        air_enthalpy_residual += Math.Abs(au[i].Segments[s].hAirIn - (m_a * h_a + m_b * h_b) / (m_a + m_b));
                                        au[i].Segments[s].MassflowRateAir = 0.5 * (m_a + m_b);
                                        au[i].Segments[s].hAirIn = (m_a * h_a + m_b * h_b) / (m_a + m_b);
                                        au[i].Segments[s].HRAirIn = (m_a * omegaAir_a + m_b * omegaAir_b) / (m_a + m_b);
                                    }
                                }
                                else // i has an odd column
                                {
                                    if (au[i].Row == 1)
                                    {
                                        // The first row of an odd Rbb column has a single upstream
                                        // tube, taken from the preceding even column; both a and b
                                        // point to it so the mixing reduces to a copy.
                                        aNeighNum = au[i].Row + (2 * NRows - 1) * ((au[i].Col - 3) / 2) + NRows;
                                        int bNeighNum = aNeighNum;
                                        for (s = 1; s <= NSegs; s++)
                                        {
                                            if ((int)au[i].Direction * (int)au[aNeighNum].Direction == 1)
                                            {
                                                m_a = au[aNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_a = au[aNeighNum].Segments[s].HRAirOut;
                                                h_a = au[aNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_a = au[aNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_a = au[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_a = au[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                            if ((int)au[i].Direction * (int)au[bNeighNum].Direction == 1)
                                            {
                                                m_b = au[bNeighNum].Segments[s].MassflowRateAir;
                                                omegaAir_b = au[bNeighNum].Segments[s].HRAirOut;
                                                h_b = au[bNeighNum].Segments[s].hAirOut;
                                            }
                                            else
                                            {
                                                m_b = au[bNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                omegaAir_b = au[bNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                h_b = au[bNeighNum].Segments[NSegs - s + 1].hAirOut;
                                            }
                                            air_enthalpy_residual += Math.Abs(au[i].Segments[s].hAirIn - (m_a * h_a + m_b * h_b) / (m_a + m_b));
                                            au[i].Segments[s].MassflowRateAir = 0.5 * (m_a + m_b);
                                            au[i].Segments[s].hAirIn = (m_a * h_a + m_b * h_b) / (m_a + m_b);
                                            au[i].Segments[s].HRAirIn = (m_a * omegaAir_a + m_b * omegaAir_b) / (m_a + m_b);
                                        }
                                    }
                                    else //currently handling the last value of each column separately
                                    {
                                        if (au[i].Row == NRows)
                                        {
                                            // The last row of an odd Rbb column uses the last tube
                                            // of the preceding column pair as its only upstream
                                            // tube; with NRows 3 and column 3 this is tube 5.
                                            aNeighNum = (2 * NRows - 1) * ((au[i].Col - 1) / 2);
                                            int bNeighNum = aNeighNum;
                                            for (s = 1; s <= NSegs; s++)
                                            {
                                                if ((int)au[i].Direction * (int)au[aNeighNum].Direction == 1)
                                                {
                                                    m_a = au[aNeighNum].Segments[s].MassflowRateAir;
                                                    omegaAir_a = au[aNeighNum].Segments[s].HRAirOut;
                                                    h_a = au[aNeighNum].Segments[s].hAirOut;
                                                }
                                                else
                                                {
                                                    m_a = au[aNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                    omegaAir_a = au[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                    h_a = au[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                                }
                                                if ((int)au[i].Direction * (int)au[bNeighNum].Direction == 1)
                                                {
                                                    m_b = au[bNeighNum].Segments[s].MassflowRateAir;
                                                    omegaAir_b = au[bNeighNum].Segments[s].HRAirOut;
                                                    h_b = au[bNeighNum].Segments[s].hAirOut;
                                                }
                                                else
                                                {
                                                    m_b = au[bNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                    omegaAir_b = au[bNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                    h_b = au[bNeighNum].Segments[NSegs - s + 1].hAirOut;
                                                }
                                                air_enthalpy_residual += Math.Abs(au[i].Segments[s].hAirIn - (m_a * h_a + m_b * h_b) / (m_a + m_b));
                                                au[i].Segments[s].MassflowRateAir = 0.5 * (m_a + m_b);
                                                au[i].Segments[s].hAirIn = (m_a * h_a + m_b * h_b) / (m_a + m_b);
                                                au[i].Segments[s].HRAirIn = (m_a * omegaAir_a + m_b * omegaAir_b) / (m_a + m_b);
                                            }
                                        }
                                        else //assuming we are not on last row or first row of a column
                                        {
                                            // The middle rows of an odd Rbb column mix two
                                            // adjacent tubes of the preceding even column, offset
                                            // by NRows - 1 because that column holds one tube
                                            // fewer.
                                            aNeighNum = au[i].Row + (2 * NRows - 1) * ((au[i].Col - 3) / 2) + (NRows - 1);
                                            int bNeighNum = aNeighNum + 1;
                                            for (s = 1; s <= NSegs; s++)
                                            {
                                                if ((int)au[i].Direction * (int)au[aNeighNum].Direction == 1)
                                                {
                                                    m_a = au[aNeighNum].Segments[s].MassflowRateAir;
                                                    omegaAir_a = au[aNeighNum].Segments[s].HRAirOut;
                                                    h_a = au[aNeighNum].Segments[s].hAirOut;
                                                }
                                                else
                                                {
                                                    m_a = au[aNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                    omegaAir_a = au[aNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                    h_a = au[aNeighNum].Segments[NSegs - s + 1].hAirOut;
                                                }
                                                if ((int)au[i].Direction * (int)au[bNeighNum].Direction == 1)
                                                {
                                                    m_b = au[bNeighNum].Segments[s].MassflowRateAir;
                                                    omegaAir_b = au[bNeighNum].Segments[s].HRAirOut;
                                                    h_b = au[bNeighNum].Segments[s].hAirOut;
                                                }
                                                else
                                                {
                                                    m_b = au[bNeighNum].Segments[NSegs - s + 1].MassflowRateAir;
                                                    omegaAir_b = au[bNeighNum].Segments[NSegs - s + 1].HRAirOut;
                                                    h_b = au[bNeighNum].Segments[NSegs - s + 1].hAirOut;
                                                }
                                                air_enthalpy_residual += Math.Abs(au[i].Segments[s].hAirIn - (m_a * h_a + m_b * h_b) / (m_a + m_b));
                                                au[i].Segments[s].MassflowRateAir = 0.5 * (m_a + m_b);
                                                au[i].Segments[s].hAirIn = (m_a * h_a + m_b * h_b) / (m_a + m_b);
                                                au[i].Segments[s].HRAirIn = (m_a * omegaAir_a + m_b * omegaAir_b) / (m_a + m_b);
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
                // The first tube's first segment is never overwritten in this method, since tubes
                // with i <= NRows are skipped, so the scale stays fixed at the coil inlet value.
                hScalar = au[1].Segments[1].hAirIn;
                // The residual is normalised by the first segment's inlet air enthalpy and by the
                // total number of segments; an inlet enthalpy of zero makes the result infinite or
                // NaN.
                air_enthalpy_residual /= (hScalar * (float)(this.Tubes.Count * NSegs));
                #endregion

                Trace.WriteLineIf(TraceDetails.TraceVerbose, "HXTFSolver.SuccessiveAirSide : Before Exit");
                TotalEnthalpyMRMSOrder = air_enthalpy_residual;
            }
            catch (Exception e)
            {
                // Rethrowing the caught exception object resets its stack trace to this line.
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
            base.InitializeAirSide();
            
            int i, j, aNeighID;
            double m_a, m_b, h_a, h_b, omegaAir_a, omegaAir_b, v_a, v_b;
            double rho_air = 0, cp_air = 0, omega_air = 0, local_enthalpy = 0;
            double airRH, airTemp;
            double vol_per_sg_per_tube = 0.0;
            double[,] m_air_p_minislice_arr = new double[this.NRows + 1, this.NSegs + 1];
            double[,] omega_air_arr = new double[this.NRows + 1, this.NSegs + 1];
            double[,] h_air_arr = new double[this.NRows + 1, this.NSegs + 1];
            #endregion

            // let us just start off with neutralish moisture property values
            if (this.dv == Refrigerant.Humidair)
                for (int dur = 0; dur < this.mRHAir.GetLength(0); dur++)
                    for (int parka = 0; parka < this.mRHAir.GetLength(1); parka++)
                        this.mRHAir[dur, parka] = 0;
            
            vol_per_sg_per_tube = this.mTFGeometryData.TubeLength;
                        
            double PA = this.bc.Pressure;
            
            #region get m_air_p_minislice (air flow rates), humidity ratios and enthalpies
            for (i = 1; i <= this.NRows; i++)
            {
                for (j = 1; j <= this.NSegs; j++)
                {
                    airRH = this.mRHAir[i, j];
                    airTemp = this.mTAir[i, j];
                    this.GetSecondaryFluid_ThermTPRH(this.dv, airTemp, PA, airRH, ref cp_air, ref omega_air, ref rho_air, ref local_enthalpy);

                    h_air_arr[i, j] = local_enthalpy;
                    omega_air_arr[i, j] = omega_air;
                    // The dry-air mass flow per segment is (1 - omega) times rho times V times the
                    // segment face area.
                    m_air_p_minislice_arr[i, j] = (1 - omega_air) * this.mVAir[i, j] * rho_air * vol_per_sg_per_tube * this.mTFGeometryData.TubeVerticalSpacing / (double)this.NSegs;
                }
            }

            #endregion

            #region country road
            for (i = 1; i <= this.NTubes; i++)
            {
                for (j = 1; j <= this.NSegs; j++)
                {
                    this.Tubes[i].Segments[j].PAirIn = PA;
                }
            }

            // InitializeAirSide opens this file for writing on every call, so the directory must
            // exist or the call throws before any air state is set; only the Square and Rbb
            // branches write one line per segment to it.
            System.IO.TextWriter textwriter_initAir = new System.IO.StreamWriter("C:\\user\\User\\Arbitrary Tubes\\STAG\\TEST\\testcase-GC-CONV-InitOrig.txt");

            switch (mTFGeometryData.Configuration)
            {
                case (int)TubeConfiguration.Circular:
                    for (i = 1; i <= this.NTubes; i++)
                    {
                        for (j = 1; j <= NSegs; j++)
                        {
                            // A tube running In takes its air inputs in reverse segment order, so
                            // segment positions match across the coil.
                            aNeighID = this.Tubes[i].Direction == HXTubeDirection.In ? NSegs - j + 1 : j;
                            this.Tubes[i].Segments[aNeighID].MassflowRateAir = m_air_p_minislice_arr[this.Tubes[i].Row, j];
                            this.Tubes[i].Segments[aNeighID].HRAirIn = omega_air_arr[this.Tubes[i].Row, j];
                            this.Tubes[i].Segments[aNeighID].hAirIn = h_air_arr[this.Tubes[i].Row, j];
                            this.Tubes[i].Segments[aNeighID].VAir = this.mVAir[this.Tubes[i].Row, j];
                        }
                    }
                    break;

                case (int)TubeConfiguration.Square:
                case (int)TubeConfiguration.Rbb:
                    for (i = 1; i <= NTubes; i++)
                    {
                        for (j = 1; j <= NSegs; j++)
                        {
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
                                // Odd columns take the row directly ahead.
                                m_a = m_air_p_minislice_arr[this.Tubes[i].Row, j];
                                m_b = m_air_p_minislice_arr[this.Tubes[i].Row, j];
                                omegaAir_a = omega_air_arr[this.Tubes[i].Row, j];
                                omegaAir_b = omega_air_arr[this.Tubes[i].Row, j];
                                h_a = h_air_arr[this.Tubes[i].Row, j];
                                h_b = h_air_arr[this.Tubes[i].Row, j];
                                v_a = this.mVAir[this.Tubes[i].Row, j];
                                v_b = this.mVAir[this.Tubes[i].Row, j];
                            }
                            aNeighID = this.Tubes[i].Direction == HXTubeDirection.In ? NSegs - j + 1 : j;
                            this.Tubes[i].Segments[aNeighID].MassflowRateAir = 0.5 * (m_a + m_b);
                            this.Tubes[i].Segments[aNeighID].HRAirIn = (m_a * omegaAir_a + m_b * omegaAir_b) / (m_a + m_b);
                            this.Tubes[i].Segments[aNeighID].hAirIn = (m_a * h_a + m_b * h_b) / (m_a + m_b);
                            this.Tubes[i].Segments[aNeighID].VAir = 0.5 * (v_a + v_b);

                            textwriter_initAir.WriteLine(this.Tubes[i].Segments[aNeighID].VAir.ToString());
                        }
                    }
                    break;

                case (int)TubeConfiguration.Stag:

                    for (i = 1; i <= NTubes; i++)
                    {
                        for (j = 1; j <= NSegs; j++)
                        {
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
                            aNeighID = this.Tubes[i].Direction == HXTubeDirection.In ? NSegs - j + 1 : j;
                            this.Tubes[i].Segments[aNeighID].MassflowRateAir = 0.5 * (m_a + m_b);
                            this.Tubes[i].Segments[aNeighID].HRAirIn = (m_a * omegaAir_a + m_b * omegaAir_b) / (m_a + m_b);
                            this.Tubes[i].Segments[aNeighID].hAirIn = (m_a * h_a + m_b * h_b) / (m_a + m_b);
                            this.Tubes[i].Segments[aNeighID].VAir = 0.5 * (v_a + v_b);
                        }
                    }   
                    break;
               }
            textwriter_initAir.Close();
            
            #endregion

            Trace.WriteLineIf(TraceDetails.TraceInfo, "InitializeAirSide : Exit");
        }



        /// <summary>
        /// Solves the fin heat conduction for the given fin: assigns the wall temperatures, solves the conduction with cuts and contact,
        /// obtains the heat fluxes and the fin efficiency.
        /// </summary>
        protected void CalcHeatConduction(ConductionGrid grid, int FinNum, string str_Temp, string str_flux, double[,,] Cuts_Array,int Tube)
        {
            // The steps must run in this order: wall temperatures feed the conduction solve, whose
            // temperatures feed the flux and then the efficiency.
            int fn = FinNum;
            grid.AssignTWall(av, au, fn, av.TubeFinGeometryData.XGridPerSegment, av.TubeFinGeometryData.YGridPerSegment, this.NSegs);
            grid.ConductionSolver_JAGGED_CUT_CONTACT(av, au, av.TubeFinGeometryData.XGridPerSegment, av.TubeFinGeometryData.YGridPerSegment, fn, str_Temp, this.NSegs,Cuts_Array);
            grid.GetFlux(av, au, av.TubeFinGeometryData.XGridPerSegment, av.TubeFinGeometryData.YGridPerSegment, fn, str_flux, this.NSegs,Cuts_Array);
            grid.GetFinEfficiency(av, au, Tube, fn, av.TubeFinGeometryData.XGridPerSegment, av.TubeFinGeometryData.YGridPerSegment);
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

            // instr holds the direction of the last feeding tube found for the junction; if a
            // junction has no feeding tube with a known direction, its outlet tubes get -0, that
            // is 0, and stay unresolved until a later pass.
            int instr = 0;
            int total = 0;
            do
            {
                total++;
                for (j = 1; j <= NJunctions; j++)
                {
                    for (i = 1; i <= NTubes; i++)
                    {
                        if (bg[j, i] == -1)
                        {
                            // remember the direction of the tube feeding the junction to fill in the opposite
                            instr = (int)Tubes[i].Direction;
                        }
                    }
                    for (i = 1; i <= NTubes; i++)
                    {
                        if (bg[j, i] == 1)
                        {
                            // An outlet tube of a junction gets the negated direction of the inlet
                            // tube feeding it, so tubes joined by a bend alternate In and Out; an
                            // In feeder with value 1 yields an Out tube with value -1.
                            Tubes[i].Direction = (HXTubeDirection)(-instr);
                        }
                    }
                }
                // The loop ends once every tube has a nonzero direction, counting Internal tubes
                // as the magnitude of In; tubes whose direction is still 0 keep the sum below
                // NTubes and force another pass.
                instr = 0;
                for (i = 1; i <= NTubes; i++)
                    if (Tubes[i].TubeType == HXTubeEndHeaderType.Internal)
                        instr += Math.Abs((int)HXTubeDirection.In);
                    else
                        instr += Math.Abs((int)Tubes[i].Direction);
            } while (instr < NTubes && total <= NTubes);
            if (total > NTubes)
                throw new ApplicationException("Error tracking tube direction");
        }
    }
}
