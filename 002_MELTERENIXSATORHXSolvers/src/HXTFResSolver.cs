/*
 * Models an air-cooled tube-fin coil as numbered tubes split into segments, and prepares what a
 * segment-by-segment solve needs. SetCoilInputs copies geometry, property, fin, air-side,
 * correlation, material and stream data into fields. CreateHX then builds one tube per slot, and
 * ValidateJTA checks the junction table mJTA, spreads flow directions and gives each tube its row
 * and column. CalculateBendRadius, CalculateDimensions, InitializeAirSide and CalculateAirHTCDP
 * read those rows, columns, directions and areas, so they depend on the earlier steps having run.
 * UpdateInletBC and UpdateOutletBC load tube-side boundary values, and SuccessiveAirSide carries
 * air from each column into the next and returns a normalized residual.
 */
using System;
using System.Diagnostics;
using System.IO;

using MELTEREN.IXSATOR.Correlations;
using MELTEREN.Fluids;
using MELTEREN.FenreRix;
using MELTEREN.Units;

using System.Collections;

namespace MELTEREN.IXSATOR.HXSolvers
{
    public class HXTFResSolver : HXSolver
    {
        protected ArrayList[,] NayBur;
        protected ArrayList[,] AirNayBur;

        /// <summary>
        /// Holds the result of Clone on the caller's geometry, taken in AssignGeometryData. Tube
        /// sizes, spacings and Configuration are read from here, though CreateHX and several
        /// per-tube loops read mHXData.TubeFinGeometryData directly.
        /// </summary>
        protected HXTubeFinGeometryData mTFGeometryData;


        /// <summary>
        /// These are protected instance fields with initial values, so every new solver starts with
        /// these limits and a derived class can change them.
        /// </summary>
        protected int mGenSolInnerLoopMax = 10;
        protected int mGenSolOuterLoopMax = 20;
        protected double mGenSolNRTolerance = 0.0001;
        protected double mGenSolDPBase1 = 10;
        protected double mGenSolDPBase2 = 20;



        /// <summary>
        /// Does no setup of its own. SetCoilInputs has to run before CreateHX, since CreateHX reads
        /// mTFGeometryData, the property objects and the fin data that the Assign steps fill.
        /// </summary>
        public HXTFResSolver() {
        }

        /// <summary>
        /// Builds the tube list with one HXGTFTube for each tube number from 1 to mTotalTubes, each
        /// with its own input object and segment count.
        /// </summary>
        protected override void CreateHX() {

            // Rows times columns from the input geometry; it is used only to decide whether the
            // existing list can be reused.
            int nTubes = mHXData.TubeFinGeometryData.NRows * mHXData.TubeFinGeometryData.NColumns;

            // A new list sized by mTotalTubes is made when none exists or its count differs from
            // nTubes. Otherwise the existing list is kept, and the loop below replaces every
            // numbered slot.
            if (mTubes == null || Tubes.Count != nTubes) {
                mTubes = new TubeList(mTotalTubes);
            }

            // One template holds every setting shared by all tubes. It is filled once here, and
            // each tube receives the result of Clone rather than the template itself.
            HXTubeSegmentInputData myTubeSegInput = new HXTubeSegmentInputData();
            myTubeSegInput.AirProperties = mDryAirProps;
            myTubeSegInput.RefrigerantProperties = mBriterioProps;
            myTubeSegInput.Correlations = mCorrelations;
            myTubeSegInput.FinContactResistance = mFinData.ContactResistance;
            myTubeSegInput.FoulingResistance = mHXData.MaterialData.FoulingResistance;
            myTubeSegInput.TubeID = mTFGeometryData.TubeID;
            myTubeSegInput.TubeOD = mTFGeometryData.TubeOD;
            myTubeSegInput.TubeThermalConductivity = mHXData.MaterialData.TubeThermalConductivity;
            myTubeSegInput.TubeLength = mTFGeometryData.TubeLength;
            // The application's library type is cast straight to LibraryName, so the two
            // numberings have to match.
            myTubeSegInput.PropertyLibraryName = (LibraryName)mHXData.ApplicationData.PropertyLibraryType;
            myTubeSegInput.FinThermalConductivity = mHXData.MaterialData.FinThermalConductivity;
            myTubeSegInput.Refrigerant = mTubeFluid;
            myTubeSegInput.SecondaryFluid = mShellFluid;

            double PCrit = 0.0, TCrit = 0.0, rhoCrit = 0.0;
            // Critical pressure, temperature and density of the tube fluid are fetched once and
            // set on the template before cloning, so every tube carries the same values.
            mBriterioProps.CritPTrho(ref PCrit, ref TCrit, ref rhoCrit, mTubeFluid);
            myTubeSegInput.PCrit = PCrit;
            myTubeSegInput.rhoCrit = rhoCrit;
            myTubeSegInput.TCrit = TCrit;
            HXGTFTube myTube = null;
            // Tube numbers are 1-based, matching the 1-based tube index used by mJTA and by every
            // other loop in this class.
            for (int i = 1; i <= mTotalTubes; i++) {
                IHXTFSegmentInputData myData = (IHXTFSegmentInputData)myTubeSegInput.Clone();
                myTube = new HXGTFTube();
                this.Tubes[i] = myTube;
                Tubes[i].Index = i;
                // Each tube is split into NSegments segments of SegmentType before its inputs are
                // set.
                Tubes[i].Initialize(mHXData.TubeFinGeometryData.NSegments, this.SegmentType);
                myTube.SetTFTubeInputs(myData);

                myTube.TraceDetails = this.TraceDetails;
                // The header type decides whether a tube takes part. A PluggedUnused tube is fixed
                // to InScreen and marked inactive. ValidateJTA and TrackTubeDirection count it as
                // complete without needing any junction entries.
                myTube.TubeType = mHXData.TubeConnections.GetTubeType(i);
                if(myTube.TubeType == HXTubeEndHeaderType.PluggedUnused)
                    {
                    myTube.Direction = HXTubeDirection.InScreen;
                    myTube.IsActive = false;
                    }
            }
        }

        /// <summary>
        /// Loads a new input set. Each Assign step fills fields that later steps or CreateHX read,
        /// so the order matters: geometry comes first because AssignAirSideData sizes its arrays
        /// from mTFGeometryData.
        /// </summary>
        public override void SetCoilInputs(IHXData inputs) {
            // mInputsAssigned stays false until every step below has succeeded, so a failure partway through
            // leaves it false.
            this.mInputsAssigned = false;
            // This is a direct cast, so an IHXData that is not an HXData throws
            // InvalidCastException here, after mInputsAssigned has already been cleared.
            this.mHXData = (HXData)inputs;
            this.AssignGeometryData(this.mHXData);
            // A false return from AssignLibraryPaths ends the load with an ApplicationException
            // that names both property-library paths.
            if (!this.AssignLibraryPaths(this.mHXData))
                throw new ApplicationException("Failed to initialize BRITERIOProps with paths : "
                    + this.mHXData.LibraryPaths.PropertyLibraryPath + "\n Data Path = " + this.mHXData.LibraryPaths.PropertyLibraryDataPath);

            this.AssignFinData(this.mHXData);
            this.AssignAirSideData(this.mHXData);
            // A correlation setup failure throws with ErrorMessage appended. Material and stream
            // data are then not reassigned, so any values from an earlier load stay in place.
            if (!this.AssignHTCDPVFData(this.mHXData)) {
                throw new System.ApplicationException("Error initializing correlations." + System.Environment.NewLine + this.ErrorMessage);
            }
            this.AssignMaterialData(this.mHXData);
            this.AssignStreams(this.mHXData);
            this.mInputsAssigned = true;
        }

        protected override void AssignGeometryData(HXData hxData) {
            // The Clone result is stored; later reads of tube diameters, length, segment count and
            // Configuration go through this field.
            this.mTFGeometryData = (HXTubeFinGeometryData)hxData.TubeFinGeometryData.Clone();
            //assign tubes, id, od, tubelength done in createhx
            this.mTotalTubes = hxData.TotalTubes;
            //assign vertical and horizontal spacings
            this.mTubeVerticalSpacing = this.mTFGeometryData.TubeVerticalSpacing;
            this.mTubeHorizontalSpacing = this.mTFGeometryData.TubeHorizontalSpacing;

            //assign jta
            this.mJTA = hxData.JTA;

        }// AssignGeometryData

        /// <summary>
        /// Takes the air-side data and fills the per-row, per-segment inlet temperature, velocity
        /// and moisture arrays from it.
        /// </summary>
        protected override void AssignAirSideData(HXData hxData) {
            this.mAirSideData = hxData.AirSideData;
            int nTubes = mTFGeometryData.NRows * mTFGeometryData.NColumns;

            // Each dimension is one larger so that indices can start at 1. CalculateDimensions and
            // InitializeAirSide read the first index as a row (1..NRows). It is sized by the tube
            // count, which covers NRows whenever there is at least one column.
            this.mVAir = new double[nTubes + 1, mTFGeometryData.NSegments + 1];
            this.mTAir = new double[nTubes + 1, mTFGeometryData.NSegments + 1];
            this.mRHAir = new double[nTubes + 1, mTFGeometryData.NSegments + 1];

            hxData.AirSideData.GetAirTemperature(this.mTAir);
            hxData.AirSideData.GetAirVelocity(this.mVAir);
            hxData.AirSideData.GetAirMoisture(this.mRHAir);

        }//AssignAirSideData

        /// <summary>
        /// Gives each tube that feeds a bend a bend radius: half the straight distance between the
        /// centers of the two tubes a junction joins. It also turns bend pressure drop on or off
        /// for all tubes.
        /// </summary>
        protected override void CalculateBendRadius() {
            int i1_row, i2_row;
            int i1_col, i2_col;
            int m, n;

            double x1 = 0, x2 = 0;
            double z1 = 0, z2 = 0;

            bool Bend = false;
            // Bend pressure drop is computed only if at least one of the three bend factors is
            // nonzero. When all three are zero, it is off on every tube.
            if (mHXData.BendDPData.RLFactor == 0 && mHXData.BendDPData.RTPFactor == 0 && mHXData.BendDPData.RVFactor == 0) {
                Bend = false;
            }
            else {
                Bend = true;
            }

            for (m = 1; m <= NTubes; m++) {
                Tubes[m].ShouldCalculateBendDP = Bend;
            }

            // mJTA[n, m] is -1 for a tube flowing into junction n and 1 for a tube leaving it.
            // ValidateJTA requires at least one of each per junction, so both coordinate pairs are
            // found for every junction. When several tubes carry one mark, the coordinates of the
            // highest-numbered one are kept.
            for (n = 1; n <= this.NJunctions; n++) {
                for (m = 1; m <= this.NTubes; m++) {
                    if (mJTA[n, m] == -1) {
                        i1_row = Tubes[m].Row;
                        i1_col = Tubes[m].Col;
                        // x is measured in columns of mTubeHorizontalSpacing and z in rows of mTubeVerticalSpacing counted from the
                        // bottom row. In staggered layouts, even columns are shifted half a row
                        // down (alternate) or up (inline).
                        x1 = (i1_col - 1) * mTubeHorizontalSpacing;

                        // Row 1 is the top, and z is 0 for row NRows. With NRows = 4 and
                        // mTubeVerticalSpacing = 0.025, a tube in row 2 of column 2 gets z = 0.05
                        // inline, 0.0375 staggered convergent and 0.0625 staggered divergent. A
                        // Configuration not listed leaves z1 as it was.
                        switch (this.mTFGeometryData.Configuration) {
                            case (int)TubeConfiguration.Inline:

                                z1 = (NRows - i1_row) * mTubeVerticalSpacing;
                                break;
                            case (int)TubeConfiguration.StaggeredConvergent:
                            case (int)TubeConfiguration.StaggeredConvergentAlternatingRows:

                                if (Tubes[m].Col % 2 == 0) {
                                    z1 = (NRows - i1_row - 0.5) * mTubeVerticalSpacing;
                                }
                                else {
                                    z1 = (NRows - i1_row) * mTubeVerticalSpacing;
                                }
                                break;
                            case (int)TubeConfiguration.StaggeredDivergent:

                                if (Tubes[m].Col % 2 == 0) {
                                    z1 = (NRows - i1_row + 0.5) * mTubeVerticalSpacing;
                                }
                                else {
                                    z1 = (NRows - i1_row) * mTubeVerticalSpacing;
                                }
                                break;
                        }
                    }

                    // The same placement rules apply here to the tube leaving the junction.
                    if (mJTA[n, m] == 1) {
                        i2_row = Tubes[m].Row;
                        i2_col = Tubes[m].Col;
                        x2 = (i2_col - 1) * mTubeHorizontalSpacing;

                        // Take a diagonal bend in a staggered convergent layout with NRows = 4,
                        // vertical spacing 0.025 and horizontal spacing 0.0217. Row 1 of column 1
                        // sits at x = 0, z = 0.075, and row 1 of column 2 at x = 0.0217, z =
                        // 0.0625. The distance is about 0.02504, so the radius is about 0.0125.
                        switch (this.mTFGeometryData.Configuration) {
                            case (int)TubeConfiguration.Inline:

                                z2 = (NRows - i2_row) * mTubeVerticalSpacing;
                                break;

                            case (int)TubeConfiguration.StaggeredConvergent:
                            case (int)TubeConfiguration.StaggeredConvergentAlternatingRows:


                                if (Tubes[m].Col % 2 == 0) {
                                    z2 = (NRows - i2_row - 0.5) * mTubeVerticalSpacing;
                                }
                                else {
                                    z2 = (NRows - i2_row) * mTubeVerticalSpacing;
                                }
                                break;

                            case (int)TubeConfiguration.StaggeredDivergent:

                                if (Tubes[m].Col % 2 == 0) {
                                    z2 = (NRows - i2_row + 0.5) * mTubeVerticalSpacing;
                                }
                                else {
                                    z2 = (NRows - i2_row) * mTubeVerticalSpacing;
                                }
                                break;
                        }
                    }
                }

                for (m = 1; m <= NTubes; m++) {
                    if (mJTA[n, m] == -1) {
                        // For example, two tubes in adjacent rows of one straight column are mTubeVerticalSpacing
                        // apart, so the radius is 0.5 * mTubeVerticalSpacing. The radius is stored on the tube
                        // marked -1, the one that feeds the bend.
                        Tubes[m].BendRadius = 0.5 * Math.Sqrt(Math.Pow((x1 - x2), 2) + Math.Pow((z1 - z2), 2));
                    }
                }

            }//end for n < NJunctions

            // Tubes that feed an outlet stream end their circuit, so their radius is reset to 0
            // after the junction pass, overriding any value set above. mOutletStreams is indexed
            // from 0.
            for (m = 0; m < NOutletStreams; m++) {
                Tubes[mOutletStreams[m].TubeNumber].BendRadius = 0.0;
            }
        }//CalculateBendRadius

        /// <summary>
        /// Builds the air-side correlation inputs from geometry, fin data and the areas set by
        /// CalculateDimensions. It gets the coil air pressure drop and per-segment air heat
        /// transfer coefficients, then fin efficiencies, and writes both onto every segment.
        /// </summary>
        protected override void CalculateAirHTCDP() {
            double sigma = 0.0, mu_air = 0.0, CondAir = 0.0, cp = 0.0;
            double[,] htc_a;
            double[,] finEff;
            double[,] VAirArr;

            int i;
            AirHTCDPInputs AirHtcDp = new AirHTCDPInputs();

            double[,] tAirTemp = this.mTAir;

            double rAir = mAirSideData.Pressure;
            double[,] rhAir = this.mRHAir;

            // Air density, specific heat, conductivity and viscosity come only from the inlet
            // temperature and moisture of row 1, segment 1, at the air-side pressure. These single
            // values stand for the whole coil in the correlations.
            GetSecondaryFluid_TransTPRH(mShellFluid, tAirTemp[1, 1], rAir, rhAir[1, 1], ref sigma, ref cp, ref CondAir, ref mu_air);

            AirHtcDp.AirConductivity = CondAir;

            AirHtcDp.AirDensity = sigma;
            AirHtcDp.AirSpecificHeat = cp;
            AirHtcDp.AirViscosity = mu_air;

            AirHtcDp.Rows = this.mTFGeometryData.NRows;
            AirHtcDp.Columns = this.mTFGeometryData.NColumns;
            AirHtcDp.Segments = this.NSegs;
            AirHtcDp.TotalTubes = mHXData.TotalTubes;           //total tubes for the entire bank
            AirHtcDp.TubeOD = this.mTFGeometryData.TubeOD;
            AirHtcDp.TubeLength = this.mTFGeometryData.TubeLength;
            AirHtcDp.TubeVerticalSpacing = this.mTFGeometryData.TubeVerticalSpacing;
            AirHtcDp.TubeHorizontalSpacing = this.mTFGeometryData.TubeHorizontalSpacing;
            AirHtcDp.TubeConfiguration = this.mTFGeometryData.Configuration;
            AirHtcDp.FinType = mFinData.FinType;
            AirHtcDp.FinSpacing = mFinData.FinSpacing;
            AirHtcDp.FinThickness = mFinData.FinThickness;
            AirHtcDp.FinPatternDepth = mFinData.FinPatternDepth;
            AirHtcDp.FinProjectedLength = mFinData.FinProjectedLength;
            AirHtcDp.LouverPitch = mFinData.LouverPitch;
            AirHtcDp.LouverHeight = mFinData.LouverHeight;
            AirHtcDp.SlitCount = mFinData.SlitCount;
            AirHtcDp.SlitHeight = mFinData.SlitHeight;
            AirHtcDp.SlitWidth = mFinData.SlitWidth;
            AirHtcDp.WireDiameter = mFinData.WireDiameter;
            // These areas, and the average inlet velocity below, are set by CalculateDimensions,
            // so that method has to run first.
            AirHtcDp.FinArea = mSecondaryHTArea;
            AirHtcDp.FinHeight = mFinHeight;
            AirHtcDp.TubeArea = mAirHTArea;
            AirHtcDp.MinimumFreeFlowArea = mMinFreeFlowArea;
            AirHtcDp.FaceArea = mCoilFaceArea;
            htc_a = new double[NTubes + 1, NSegs + 1];
            finEff = new double[NTubes + 1, NSegs + 1];
            VAirArr = new double[NTubes + 1, NSegs + 1];
            AirHtcDp.AirAvgVelocity = mAvgAirInletV;
            AirHtcDp.TubeIDs = mTFGeometryData.TubeIDs;
            AirHtcDp.TubeODs = mTFGeometryData.TubeODs;
            AirHtcDp.FinDimensions = mTFGeometryData.FinDimensions;

            // Per-segment face velocities are read from the segments, where InitializeAirSide
            // places them, so that method has to run before this one.
            for (int j = 1; j <= NTubes; j++) {
                for (int k = 1; k <= NSegs; k++) {
                    VAirArr[j, k] = Tubes[j].Segments[k].VAir;
                }
            }

            // GetAirDP's result is kept in mAirADP. GetAirHTC is handed htc_a, which is read
            // afterwards as [tube, segment] coefficients indexed from 1.
            this.mAirADP = mCorrelations.GetAirDP(AirHtcDp, VAirArr);
            mCorrelations.GetAirHTC(AirHtcDp, VAirArr, htc_a);
            // Only the [1, 1] entry is tested. A value at or below zero, or NaN, there throws
            // before fin efficiencies are computed.
            if (htc_a[1, 1] <= 0 || Double.IsNaN(htc_a[1, 1])) {
                throw new System.ApplicationException(Properties.Resources.ERRMSG_ZERONAN_AIRHTC);
            }
            FinEfficiencyInputs FinEffInput = new FinEfficiencyInputs();

            FinEffInput.FinCollarType = this.mFinData.CollarType;
            FinEffInput.FinHasHoles = mFinData.HasHoles;
            FinEffInput.Columns = this.mTFGeometryData.NColumns;
            FinEffInput.FinPatternDepth = this.mFinData.FinPatternDepth;
            FinEffInput.FinProjectedLength = this.mFinData.FinProjectedLength;
            FinEffInput.FinSpacing = this.mFinData.FinSpacing;
            FinEffInput.FinThickness = this.mFinData.FinThickness;
            FinEffInput.FinType = this.mFinData.FinType;
            FinEffInput.Refrigerant = (int)this.mTubeFluid;
            FinEffInput.Rows = this.mTFGeometryData.NRows;
            FinEffInput.TubeConfiguration = this.mTFGeometryData.Configuration;
            FinEffInput.TubeHorizontalSpacing = this.mTFGeometryData.TubeHorizontalSpacing;
            FinEffInput.TubeID = this.mTFGeometryData.TubeID;
            FinEffInput.TubeLength = this.mTFGeometryData.TubeLength;
            FinEffInput.TubeOD = this.mTFGeometryData.TubeOD;
            FinEffInput.TubeVerticalSpacing = this.mTFGeometryData.TubeVerticalSpacing;
            FinEffInput.HXType = (int)HeatExchangerType.TubeFin;
            FinEffInput.FinThermalConductivity = this.mMaterialData.FinThermalConductivity;
            FinEffInput.TubeThermalConductivity = this.mMaterialData.TubeThermalConductivity;
            FinEffInput.TubeArea = this.mAirHTArea;
            FinEffInput.FinArea = this.mSecondaryHTArea;
            FinEffInput.Segments = this.NSegs;
            // Fin dimensions and tube diameters here come from mHXData's geometry, while the heat
            // transfer inputs above take them from mTFGeometryData.
            FinEffInput.FinDimensions = mHXData.TubeFinGeometryData.FinDimensions;
            FinEffInput.TubeIDs = mHXData.TubeFinGeometryData.TubeIDs;
            FinEffInput.TubeODs = mHXData.TubeFinGeometryData.TubeODs;


            // The fin efficiency correlation is set up from mFinData each time this method runs,
            // and a failure throws. GetFinEfficiency then uses htc_a, so the coefficients have to
            // be in place first.
            if (!mCorrelations.InitializeFinEfficiency(mFinData)) {
                throw new System.ApplicationException("Failed to initialize fin efficiency correlation");
            }
            mCorrelations.GetFinEfficiency(FinEffInput, htc_a, finEff);

            // Both arrays use the same [tube, segment] layout as the segments, so each value lands
            // on the matching segment.
            for (i = 1; i <= NTubes; i++) {
                for (int j = 1; j <= NSegs; j++) {
                    Tubes[i].Segments[j].FinEffectiveness = finEff[i, j];
                    Tubes[i].Segments[j].AHTC = htc_a[i, j];
                }
            }
        }//CalculateAirHTCDP

        /// <summary>
        /// Derives the coil's heat transfer areas, metal volumes, minimum free-flow area, average
        /// inlet air state and volumetric flow, and the optional flat-plate fin areas. It also
        /// computes one fin ratio that is written onto every segment.
        /// </summary>
        protected override void CalculateDimensions() {
            double tube_area, fin_area;
            double ar, b2;
            double t = 0;
            int n;

            double fin_od = 0.0;
            // Every diameter-based quantity below uses averages over tubes 1..NTubes: fin_od is
            // the mean outer diameter and tube_od_area the mean outer circle area.
            for (n = 1; n <= NTubes; n++) {
                fin_od += mHXData.TubeFinGeometryData.TubeODs[n] / NTubes;
            }

            double tube_od_area = 0.0;
            for (n = 1; n <= NTubes; n++) {
                tube_od_area += (Math.PI / 4) * Math.Pow(mHXData.TubeFinGeometryData.TubeODs[n], 2) / NTubes;
            }

            double tube_id_area = 0.0;
            for (n = 1; n <= NTubes; n++) {
                tube_id_area += mHXData.TubeFinGeometryData.TubeIDs[n] / NTubes;
            }

            double Tube_Length = this.mTFGeometryData.TubeLength;

            // Outer surface of one bare tube of mean diameter: pi times diameter times length.
            double rot_area = Math.PI * fin_od * Tube_Length;

            double fin_t = this.mFinData.FinThickness;
            double fin_p = this.mFinData.FinSpacing;
            double fin_pitch = fin_t + fin_p;
            // Number of whole fin pitches along the tube, truncated. For example, tube length 1,
            // fin thickness 0.0001 and spacing 0.0017 give a pitch of 0.0018 and n_f = 555.
            int n_f = (int)(Tube_Length / fin_pitch);

            // Exposed outer tube surface over all tubes, with the length covered by fin thickness
            // removed. With diameter 0.0095 and the numbers above, one tube gives pi * 0.0095 * (1
            // - 0.0555), about 0.0282.
            tube_area = Math.PI * fin_od * (Tube_Length - n_f * fin_t) * NTubes;

            this.mAirHTArea = tube_area;

            // Fin block depth spans the columns and height spans the rows. Both feed the coil
            // volume, fin volume, free-flow and fin area formulas below.
            this.mFinDepth = this.NCols * this.mTubeHorizontalSpacing;
            this.mFinHeight = this.NRows * this.mTubeVerticalSpacing;

            this.mCoilVolume = this.mFinDepth * this.mFinHeight * (Tube_Length);

            // dx is the face area of one segment of one row: vertical spacing times tube length
            // divided by the segment count. Times a velocity, it gives that segment's volumetric
            // flow.
            double dx = this.mTFGeometryData.TubeVerticalSpacing
                * this.mTFGeometryData.TubeLength / this.NSegs;

            this.mCoilFaceArea = this.mTFGeometryData.TubeLength * this.NRows
                * this.mTFGeometryData.TubeVerticalSpacing;

            //For TotalTube Area
            this.mTubeMatlVolume = 0;
            double sum = 0;
            // sum holds one tube's wall volume, length times the ring area between outer and inner
            // diameters, and is added to the running total for each tube.
            for (int nInt = 1; nInt <= NTubes; nInt++) {
                sum = this.mTFGeometryData.TubeLength *
                   (CorrelationUtilities.GetCrossSectionArea(this.mTFGeometryData.TubeODs[nInt]) - CorrelationUtilities.GetCrossSectionArea(this.mTFGeometryData.TubeIDs[nInt]));

                this.mTubeMatlVolume += sum;
            }

            // Fin metal takes the share thickness / (thickness + spacing) of the fin block volume.
            this.mFinMatlVolume = (this.mFinData.FinThickness / (this.mFinData.FinThickness + this.mFinData.FinSpacing)) *
                this.mTFGeometryData.TubeLength * this.mFinHeight * this.mFinDepth;


            double gap_od = fin_od;
            double gap_t = this.mFinData.FinThickness;
            double gap_t_e = this.mTFGeometryData.TubeLength;
            double b1 = this.mFinHeight;
            double perD = this.mFinDepth;

            // The free gaps between tubes are shortened by the fraction of tube length blocked by
            // fins, n_f * thickness / length. pdMin is the vertical gap (spacing minus diameter)
            // times one minus that fraction. pr is the diagonal pitch minus the diameter minus the
            // same blocked amount.
            double pr = (double)Math.Sqrt(Math.Pow((this.mTubeVerticalSpacing / 2.0), 2) + Math.Pow(this.mTubeHorizontalSpacing, 2)) - gap_od -
                (this.mTubeVerticalSpacing - gap_od) * gap_t * n_f / gap_t_e;

            double xf = (this.mTubeVerticalSpacing - gap_od - (this.mTubeVerticalSpacing - gap_od) * gap_t * n_f / gap_t_e) / 2.0;
            // xfMin is the smaller of the vertical gap and twice the diagonal gap.
            double xfMin = 2 * xf < 2 * pr ? 2 * xf : 2 * pr;
            double pdMin = this.mTubeVerticalSpacing - gap_od - (this.mTubeVerticalSpacing - gap_od) * gap_t * n_f / gap_t_e;

            // Configuration 0 counts one vertical gap per row across the face; any other value
            // counts (NRows - 1) gaps of xfMin plus one pdMin. With NRows = 4, spacing 0.025,
            // diameter 0.0095 and a blocked fraction of 0.0555, pdMin is about 0.01464, and the
            // first form gives about 0.0586 for a tube length of 1.
            if (this.mTFGeometryData.Configuration == 0) {
                this.mMinFreeFlowArea = pdMin * gap_t_e * b1 / this.mTubeVerticalSpacing;
            }
            else {
                this.mMinFreeFlowArea = ((b1 / this.mTubeVerticalSpacing - 1) * xfMin + pdMin) * gap_t_e;
            }
            double totVel = 0.0, totTemp = 0.0, aveRhAir = 0.0, totm = 0;

            int k, j;

            // The inlet air arrays are averaged over rows 1..NRows and all segments. totm adds
            // each segment's dx times velocity, so it is the total volumetric flow across the
            // face. With no rows or segments, the averages come out NaN from 0.0 / 0.
            for (k = 1; k <= NRows; k++) {
                for (j = 1; j <= this.NSegs; j++) {
                    totVel += this.mVAir[k, j];
                    totTemp += this.mTAir[k, j];
                    aveRhAir += this.mRHAir[k, j];
                    totm += dx * this.mVAir[k, j];
                }
            }

            int n_rows_times_segments = NRows * NSegs;
            this.mAvgAirInletV = totVel / n_rows_times_segments;
            this.mAvgAirInletTemperature = totTemp / n_rows_times_segments;
            this.mAvgAirInletRH = aveRhAir / n_rows_times_segments;

            this.mAirVolumeFlowRate = totm;

            //p from Dp
            double sgma = 0;

            // Only the User114 secondary fluid has its volumetric total rescaled by a computed
            // density. For every other fluid, mAirStdVolumeFlowRate equals mAirVolumeFlowRate.
            if (this.mShellFluid == Refrigerant.User114) {
                // The density is evaluated at 101325 Pa and at the average inlet temperature and
                // moisture. A density equal to 1.19409 would leave the flow unchanged.
                sgma = this.mDryAirProps.rho_TPRH(this.mAvgAirInletTemperature, 101325,
                    this.mAvgAirInletRH, UnitSystem.SI);
                this.mAirStdVolumeFlowRate = (this.mAirVolumeFlowRate * sgma / 1.19409);
            }
            else {
                this.mAirStdVolumeFlowRate = this.mAirVolumeFlowRate;
            }

            //needed for linked-list, expressed in terms of meters.
            if (this.mFinData.FinType == (int)FinType.FlatPlateFins) {
                double gae_od = fin_od;
                double gae_t = this.mFinData.FinThickness;
                double gap_le = this.mTFGeometryData.TubeLength;
                double n_r = this.mTFGeometryData.NColumns *
                    this.mTFGeometryData.NRows;
                double n_r_new = n_r;

                double fin_height = this.mTFGeometryData.NRows * this.mTFGeometryData.TubeVerticalSpacing;
                double fin_depth = this.mTFGeometryData.NColumns * this.mTFGeometryData.TubeHorizontalSpacing;
                double gape_p = this.mFinData.FinSpacing + this.mFinData.FinThickness;
                // gape_le is the tube length over the fin pitch without truncation, unlike n_f, so
                // it can be fractional.
                double gape_le = this.mTFGeometryData.TubeLength / gape_p;

                //This calculates (Af)
                double gape_collar_t;
                double gape_t;
                // The collar type picks gape_collar_t and gape_t, and gape_t enters mARI410Ap
                // below. A collar type not listed falls back to the plain fin thickness.
                switch (this.mFinData.CollarType) {
                    case (int)FinCollarType.NoCollar:
                        gape_collar_t = gae_od / 2;
                        gape_t = this.mFinData.FinThickness;
                        break;
                    case (int)FinCollarType.CollarsTouching:
                        gape_collar_t = (gae_od + 2 * gae_t) / 2;
                        gape_t = this.mFinData.FinSpacing;
                        break;
                    case (int)FinCollarType.CollarsNotTouching:
                        gape_collar_t = (gae_od + gae_t) / 2;
                        gape_t = this.mFinData.FinSpacing / 2;
                        break;
                    default:
                        gape_collar_t = gae_od / 2;
                        gape_t = gae_t;
                        break;

                }
                double gape_xbar = fin_height * fin_depth / (Math.PI * n_r);

                gape_xbar = System.Math.Sqrt(gape_xbar);

                // n_r_new is set equal to n_r, so the last term of gape_area is zero as written.
                // What remains is the fin block area less a collar-diameter square for every tube,
                // each term scaled by the constants shown.
                double gape_area = fin_height * fin_depth * 1e6 / 500000
                    - n_r_new * 1e6 * (gae_od + 2 * gae_t) * (gae_od + 2 * gae_t) / 636688
                    + (gae_od + 2 * gae_t) * (n_r_new - n_r) * gape_t * 1e6 / 318344;

                // The secondary value multiplies the per-fin area by the fractional fin count
                // gape_le.
                this.mARI410As = gape_le * gape_area;

                this.mARI410Ap = (n_r * gae_od * gap_le * 1e6
                    - n_r * gape_le * gae_t * 1e6 * (gae_od - 2 * gape_t)) / 318344;
            }
            else {
                this.mARI410Ap = 0.0;
                this.mARI410As = 0.0;
            }

            // Only HasHoles values 0 and 1 and the listed fin types set mSecondaryHTArea and t. Any other
            // combination leaves t at 0, and that 0 is then written to every segment.
            switch (this.mFinData.HasHoles) {
                case 0:

                    switch (this.mFinData.FinType) {

                        case (int)FinType.FlatPlateFins:
                        case (int)FinType.WavyHerringbone:
                        case (int)FinType.Corrugated:


                            // Fin surface counts both faces of each of the n_f fins. Each face is
                            // the fin block face less the mean tube outer circle for every tube.
                            // With depth 0.0434, height 0.1, 8 tubes of diameter 0.0095 and n_f =
                            // 555, this is 2 * 555 * (0.00434 - 0.000567), roughly 4.19.
                            this.mSecondaryHTArea = 2 * n_f * (this.mFinDepth * this.mFinHeight - NTubes * tube_od_area);

                            this.mTotalHTArea = this.mAirHTArea + this.mSecondaryHTArea;
                            // The fin ratio is total air-side area over the bare outer area of all
                            // tubes. With the example above and a tube area of about 0.2255, f is
                            // about 4.41 / 0.2388, roughly 18.5.
                            double f = this.mTotalHTArea / (NTubes * rot_area);
                            fin_area = this.mSecondaryHTArea;

                            t = f;

                            break;
                        case (int)FinType.WavySmooth:
                        case (int)FinType.SlitFin:

                            // For wavy and slit fins, the flat depth mFinDepth is replaced by the length
                            // along the corrugation. The path is mFinDepth / mxf pitches, each of length
                            // sqrt(mxf^2 + mpd^2).
                            ar = this.mFinDepth / mxf;

                            b2 = Math.Sqrt(mxf * mxf + mpd * mpd);

                            double strip_v_area = ar * b2;

                            // The flat-fin formula is kept, with the corrugated length
                            // strip_v_area in place of mFinDepth.
                            fin_area = 2 * n_f * (strip_v_area * this.mFinHeight - NTubes * tube_od_area);

                            this.mSecondaryHTArea = fin_area;
                            this.mTotalHTArea = this.mAirHTArea + fin_area;

                            t = this.mTotalHTArea / (NTubes * rot_area);

                            break;

                    }//end switch on fin type

                    break;

                // Fins with holes remove only half of each tube's share, 0.5 * (pr * fin_od + mean
                // tube circle area), from each fin face. pr is recomputed here as the plain
                // diagonal pitch, replacing the gap value used for the free-flow area.
                case 1: // fin has holes

                    switch (this.mFinData.FinType) {
                        case (int)FinType.FlatPlateFins:

                            pr = Math.Sqrt(Math.Pow((0.5 * this.mTubeVerticalSpacing), 2) + Math.Pow((this.mTubeHorizontalSpacing), 2));
                            fin_area = 2 * n_f * (this.mFinDepth * this.mFinHeight - 1 / 2.0 * NTubes * (pr * fin_od + tube_od_area));

                            this.mSecondaryHTArea = fin_area;
                            this.mTotalHTArea = this.mAirHTArea + fin_area;
                            t = this.mTotalHTArea / (NTubes * rot_area);
                            break;
                        // The same hole rule as for flat plate fins applies, with the corrugated
                        // length a1 in place of mFinDepth.
                        case (int)FinType.WavySmooth:

                            pr = Math.Sqrt(Math.Pow((0.5 * this.mTubeVerticalSpacing), 2) + Math.Pow((this.mTubeHorizontalSpacing), 2));
                            ar = this.mFinDepth / mxf;

                            b2 = Math.Sqrt(mxf * mxf + mpd * mpd);
                            double a1 = ar * b2;
                            fin_area = 2 * n_f * (a1 * this.mFinHeight - 1 / 2.0 * NTubes * (pr * fin_od + tube_od_area));
                            this.mSecondaryHTArea = fin_area;
                            this.mTotalHTArea = this.mAirHTArea + fin_area;
                            t = this.mTotalHTArea / (NTubes * rot_area);

                            break;
                    }//end switch on fin type
                    break;

            }//end switch on mFin has holes

            // The same fin ratio t goes to every segment of every tube.
            for (k = 1; k <= NTubes; k++) {
                for (int m = 1; m <= NSegs; m++) {
                    Tubes[k].Segments[m].FinRatio = t;
                }
            }
        }

        /// <summary>
        /// Checks that the junction table mJTA describes connected circuits, spreads tube
        /// directions from the inlets, then gives each tube its column and row. Any broken rule
        /// throws ApplicationException; otherwise the method returns true.
        /// </summary>
        protected override bool ValidateJTA() {
            bool[] IsValid = new bool[NTubes + 1];
            int temp_anoter, j_index;
            int n;
            // A tube starts out valid only if it is PluggedUnused, or if both the inlet and outlet
            // stream collections report its number. Such tubes need no junction checks in the
            // second scan.
            for (n = 1; n <= NTubes; n++) {
                IsValid[n] = false;

                if (Tubes[n].TubeType == HXTubeEndHeaderType.PluggedUnused)
                    {
                    IsValid[n] = true;
                    }

                if (this.mHXData.InletStreams.Contains(n) && this.mHXData.OutletStreams.Contains(n)) {
                    IsValid[n] = true;
                }
            }

            // Each inlet tube has to flow into exactly one junction (one -1 entry), and each
            // outlet tube has to be fed by exactly one (one 1 entry). A tube that is both inlet
            // and outlet is accepted with any count.
            for (n = 1; n <= NTubes; n++) {
                for (int m = 1; m <= NInletStreams; m++) {
                    if (n == mInletStreams[m - 1].TubeNumber) {
                        temp_anoter = 0;

                        for (j_index = 1; j_index <= NJunctions; j_index++) {
                            if (mJTA[j_index, n] == -1) {
                                temp_anoter += 1;
                            }
                        }


                        if (temp_anoter != 1) {
                            //general capillary capability
                            if (!mHXData.OutletStreams.Contains(n)) {
                                throw new System.ApplicationException("Invalid JTA");
                            }
                        }
                        IsValid[n] = true;
                    }
                }

                for (int m = 1; m <= NOutletStreams; m++) {
                    if (n == mOutletStreams[m - 1].TubeNumber) {
                        temp_anoter = 0;

                        for (j_index = 1; j_index <= NJunctions; j_index++) {
                            if (mJTA[j_index, n] == 1) {
                                temp_anoter += 1;
                            }
                        }

                        if (temp_anoter != 1) {
                            //general capillary capability
                            if (!mHXData.InletStreams.Contains(n)) {
                                throw new System.ApplicationException("Invalid JTA. Outlet streams scan.");
                            }
                        }
                        IsValid[n] = true;
                    }
                }
            }

            // Every remaining tube sits in the middle of a circuit and needs exactly one -1 and
            // exactly one 1 across all junctions. For example, tube 1 (inlet) to junction 1 to
            // tube 2 to junction 2 to tube 3 (outlet) needs mJTA[1,1] = -1, mJTA[1,2] = 1,
            // mJTA[2,2] = -1 and mJTA[2,3] = 1.
            for (n = 1; n <= NTubes; n++) {
                if (!IsValid[n]) {
                    long a = 0, b = 0;
                    for (j_index = 1; j_index <= NJunctions; j_index++) {
                        if (mJTA[j_index, n] == -1) {
                            a++;
                        }
                        else if (mJTA[j_index, n] == 1) {
                            b++;
                        }
                    }

                    if (a != 1 || b != 1) {
                        throw new System.ApplicationException("Invalid JTA. Second Scan");
                    }
                    else {
                        IsValid[n] = true;
                    }
                }
            }

            // Each junction needs at least one tube flowing in and one flowing out.
            // CalculateBendRadius and TrackTubeDirection read both ends of every junction.
            for (j_index = 1; j_index <= NJunctions; j_index++) {
                temp_anoter = 0;
                for (n = 1; n <= NTubes; n++) {
                    if (mJTA[j_index, n] == -1)
                        temp_anoter = temp_anoter + 1;
                }
                if (temp_anoter < 1)
                    throw new System.ApplicationException("Invalid JTA");

                temp_anoter = 0;
                for (n = 1; n <= NTubes; n++) {
                    if (mJTA[j_index, n] == 1)
                        temp_anoter += 1;
                }
                if (temp_anoter < 1) {
                    throw new System.ApplicationException("Invalid JTA");
                }
            }


            // Inlet tubes take their directions from their streams here, and TrackTubeDirection
            // then spreads directions outward from them through the junctions.
            foreach (HXStream stream in this.mHXData.InletStreams) {
                this.Tubes[stream.TubeNumber].Direction = stream.Direction;
            }

            //Set Tube Direction.  
            this.TrackTubeDirection();


            // Tubes are numbered down each column in turn. Without alternating rows, every column
            // has NRows tubes, so with NRows = 4 tube 6 is in column 2, row 2. With
            // StaggeredConvergentAlternatingRows, a block of 2 * NRows - 1 numbers covers a full
            // column of NRows tubes followed by a column of NRows - 1.
            int block = 2 * NRows - 1;
            for (n = 1; n <= NTubes; n++) {
                if (n <= NRows) {
                    Tubes[n].Col = 1;
                    Tubes[n].Row = n;
                }
                else {
                    if (this.mTFGeometryData.Configuration != (int)TubeConfiguration.StaggeredConvergentAlternatingRows) {
                        Tubes[n].Col = ((n - 1) / NRows) + 1;
                        Tubes[n].Row = n - (NRows * (Tubes[n].Col - 1));
                    }
                    else {
                        int nn, t;

                        // nn is the 1-based block number (n / block rounded up) and t is the
                        // position inside the block. With NRows = 4 and block = 7, tube 10 gives
                        // nn = 2 and t = 3, so column 3, row 3. Tube 12 gives t = 5, so column 4,
                        // row 1. Tube 7 gives nn = 1 and t = 7, so column 2, row 3.
                        nn = n % block == 0 ? n / block : n / block + 1;

                        t = n - (nn - 1) * block;
                        if (t <= NRows) {
                            Tubes[n].Col = 2 * nn - 1;
                            Tubes[n].Row = t;
                        }
                        else {
                            Tubes[n].Col = 2 * nn;
                            Tubes[n].Row = t - NRows;
                        }
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// Sets the inlet state of each inlet tube according to the tube fluid and the inlet
        /// arrangement. A Vacuum tube fluid leaves the tubes untouched.
        /// </summary>
        protected override void UpdateInletBC() {
            double p_in = 0, t_in = 0, q_in = 0, h_in = 0;
            int n;

            if (this.mTubeFluid == Refrigerant.Vacuum) {
                return;
            }

            // Glycols and user refrigerants accept only individually fed tubes with a
            // pressure-temperature inlet state. Each inlet tube gets mass flow, direction, PIn and
            // TIn, and hIn is zeroed. Unlike the refrigerant branches, qIn, POut and hOut are not
            // set.
            if (MELTEREN.Fluids.BRITERIOProps.IsGlycol(this.mTubeFluid)
                || MELTEREN.Fluids.BRITERIOProps.IsUserRefrigerant(this.mTubeFluid)) {
                if (this.mFlowData.InletTubeFlowType != HXInletTubeFlowType.IndividualTubes) {
                    throw new ApplicationException("This value for InletFlowType is not supported for glycols and singlephase fluids.");
                }
                //Set Up Circuit Inlets
                for (n = 0; n < NInletStreams; n++) {
                    this.Tubes[this.mInletStreams[n].TubeNumber].MassflowRate = this.mInletStreams[n].StreamState.MassFlowRate;
                    this.Tubes[this.mInletStreams[n].TubeNumber].Direction = this.mInletStreams[n].Direction;
                    if (this.mInletStreams[n].StreamState.FluidStateParameter == FluidStateParameter.SinglePhasePT) {
                        this.Tubes[this.mInletStreams[n].TubeNumber].PIn = this.mInletStreams[n].StreamState.Pressure;
                        this.Tubes[this.mInletStreams[n].TubeNumber].TIn = this.mInletStreams[n].StreamState.Temperature;
                        this.Tubes[this.mInletStreams[n].TubeNumber].hIn = 0.0;
                    }
                    else {
                        throw new ApplicationException("Glycols must have inlet state as single phase.");
                    }
                }
                return;
            }

            // GetInletStreamProperties resolves each stream's state into pressure, temperature,
            // quality and enthalpy, which are written back onto the stream and onto its tube. POut
            // and hOut start equal to the inlet values.
            if (this.mFlowData.InletTubeFlowType == HXInletTubeFlowType.IndividualTubes) {
                //Set Up Circuit Inlets
                for (n = 0; n < NInletStreams; n++) {

                    Tubes[this.mInletStreams[n].TubeNumber].MassflowRate = mInletStreams[n].StreamState.MassFlowRate;
                    Tubes[this.mInletStreams[n].TubeNumber].Direction = mInletStreams[n].Direction;
                    HXSolver.GetInletStreamProperties(mInletStreams[n].StreamState, mBriterioProps, mTubeFluid,
                        ref p_in, ref t_in, ref q_in, ref h_in);
                    this.Tubes[this.mInletStreams[n].TubeNumber].PIn = p_in;
                    this.Tubes[this.mInletStreams[n].TubeNumber].hIn = h_in;
                    this.Tubes[this.mInletStreams[n].TubeNumber].qIn = q_in;
                    this.mInletStreams[n].StreamState.Temperature = t_in;
                    this.mInletStreams[n].StreamState.Pressure = p_in;
                    this.mInletStreams[n].StreamState.Enthalpy = h_in;
                    this.Tubes[this.mInletStreams[n].TubeNumber].POut = p_in;
                    this.Tubes[this.mInletStreams[n].TubeNumber].hOut = h_in;
                }
            }
            else if (mFlowData.InletTubeFlowType == HXInletTubeFlowType.UsingDistributor) {//chain of distributors
                HXTFMCCorrelations rlDPCorrelations = new HXTFMCCorrelations(HeatExchangerType.TubeFin);
                if (!rlDPCorrelations.InitializeDP(mFlowData.CapillaryDPData)) {
                    throw new System.ApplicationException("Failed to initialize pressure drop correlations for distributor tubes.");
                }

                double massFlowRatePerconnTube = mFlowData.DistributorInletStream.StreamState.MassFlowRate / mInletStreams.Count;

                // The distributor inlet state is resolved once and written back. Its pressure and
                // enthalpy are the reference for every connecting tube.
                HXSolver.GetInletStreamProperties(mFlowData.DistributorInletStream.StreamState,
                    this.mBriterioProps,this.mTubeFluid,
                    ref p_in,ref t_in,ref q_in,ref h_in);

                this.mFlowData.DistributorInletStream.StreamState.Pressure = p_in;
                this.mFlowData.DistributorInletStream.StreamState.Temperature = t_in;
                this.mFlowData.DistributorInletStream.StreamState.Quality = q_in;
                this.mFlowData.DistributorInletStream.StreamState.Enthalpy = h_in;

                RefrigerantHTCDPInputs approx_htc_dp = new RefrigerantHTCDPInputs();
                approx_htc_dp.HXType = (int)HeatExchangerType.TubeFin;
                approx_htc_dp.ThermalConductivity = mMaterialData.TubeThermalConductivity;
                approx_htc_dp.Quality = q_in;
                approx_htc_dp.Refrigerant = (int)this.mTubeFluid;
                approx_htc_dp.Pressure = p_in;
                approx_htc_dp.Temperature = t_in;
                approx_htc_dp.MassFlowRate = massFlowRatePerconnTube;
                RefrigerantHTCDPDelegate approx_htc_dp_pt = null;
                double enth_in = h_in;
                //Call different routines depending upon inlet quality. 
                if (q_in <= 0) //subcooled
                    {
                    HXSegment.FillSinglePhaseDPProperties(mBriterioProps, mTubeFluid, (double)p_in, (double)t_in, (double)q_in, approx_htc_dp);
                    approx_htc_dp_pt = new RefrigerantHTCDPDelegate(rlDPCorrelations.GetRLDP);
                    }
                else if (q_in >= 1) //superheated
                    {
                    HXSegment.FillSinglePhaseDPProperties(mBriterioProps, mTubeFluid, (double)p_in, (double)t_in, (double)q_in, approx_htc_dp);
                    approx_htc_dp_pt = new RefrigerantHTCDPDelegate(rlDPCorrelations.GetRVDP);
                    }
                else //two-phase
                    {
                    HXSegment.FillTwoPhaseDPProperties(mBriterioProps, mTubeFluid, p_in, approx_htc_dp);
                    approx_htc_dp_pt = new RefrigerantHTCDPDelegate(rlDPCorrelations.GetRTPDP);
                    }

                //Set Up Circuit Inlets
                for (n = 0; n < NInletStreams; n++) {
                    Tubes[this.mInletStreams[n].TubeNumber].MassflowRate = massFlowRatePerconnTube;
                    Tubes[this.mInletStreams[n].TubeNumber].Direction = mInletStreams[n].Direction;

                    // Only the connecting tube's length and inner diameter differ per stream. The
                    // diameter also serves as the hydraulic diameter and gives the flow area pi *
                    // d^2 / 4.
                    approx_htc_dp.SegmentLength = mInletStreams[n].ConnectingTubeLength;
                    approx_htc_dp.TubeID = mInletStreams[n].ConnectingTubeID;
                    approx_htc_dp.TubePortHydraulicDiameter = approx_htc_dp.TubeID;
                    approx_htc_dp.TubePortCrossSectionArea = Math.PI * approx_htc_dp.TubeID * approx_htc_dp.TubeID * 0.25;

                    double tubeDP = approx_htc_dp_pt(approx_htc_dp);

                    // A NaN or infinite pressure drop throws before any state is set for this
                    // tube.
                    if (Double.IsNaN(tubeDP) || Double.IsInfinity(tubeDP)) {
                        throw new System.ApplicationException("HXTFSolver.UpdateInletBC : NaN pressure drop encountered during calculation for connecting tubes.");
                    }
                    // The tube inlet sits at the distributor pressure minus the connecting-tube
                    // drop, with the distributor enthalpy kept. The state is then resolved again
                    // for temperature and quality.
                    double inlet_p = mFlowData.DistributorInletStream.StreamState.Pressure - tubeDP;
                    mInletStreams[n].StreamState.SetFluidState(FluidStateParameter.PressureEnthalpy,inlet_p,
                        enth_in, 0);
                    HXSolver.GetInletStreamProperties(mInletStreams[n].StreamState,mBriterioProps,this.mTubeFluid,
                        ref p_in,ref t_in,ref q_in,ref h_in);

                    this.Tubes[this.mInletStreams[n].TubeNumber].PIn = p_in;
                    this.Tubes[this.mInletStreams[n].TubeNumber].hIn = h_in;
                    this.Tubes[this.mInletStreams[n].TubeNumber].qIn = q_in;
                    mInletStreams[n].StreamState.Temperature = t_in;
                    mInletStreams[n].StreamState.Pressure = p_in;
                    mInletStreams[n].StreamState.Enthalpy = h_in;
                    this.Tubes[this.mInletStreams[n].TubeNumber].POut = p_in;
                    this.Tubes[this.mInletStreams[n].TubeNumber].hOut = h_in;
                }
            }
            else {
                // Any other InletTubeFlowType throws.
                throw new ApplicationException("This value for InletTubeFlowType is not supported.");
            }

        }

        /// <summary>
        /// Fixes each outlet tube's exit pressure to the pressure of its outlet stream; only POut
        /// is set.
        /// </summary>
        protected override void UpdateOutletBC() {
            for (int n = 0; n < this.NOutletStreams; n++) {
                this.Tubes[this.mOutletStreams[n].TubeNumber].POut = this.mOutletStreams[n].StreamState.Pressure;
            }
        }

        /// <summary>
        /// Moves air from each column to the next. For every segment in columns after the first,
        /// the inlet enthalpy and humidity ratio are replaced by the outlet values of the upstream
        /// tubes. The summed changes come back as a normalized residual.
        /// </summary>
        protected double SuccessiveAirSide() {
            Trace.WriteLineIf(TraceDetails.TraceVerbose, "HXTFSolver.SuccessiveAirSide : Enter");

            int i, j;
            double m1, m2, h1, h2, t1, t2;
            int p, q;
            double residual = 0;
            // The upstream tube numbers below rely on the column-by-column numbering that
            // ValidateJTA assigns, with NRows tubes per column except in the alternating-row
            // layout.
            int tubetype = mTFGeometryData.Configuration;

            try {
                switch (tubetype) {
                    case (int)TubeConfiguration.Inline:
                        for (i = 1; i <= NTubes; i++) {
                            // Tubes 1..NRows form the first column. Their air state comes from
                            // InitializeAirSide and is left alone here.
                            if (i > NRows) {
                                for (j = 1; j <= NSegs; j++) {
                                    // p is the tube in the same row of the previous column.
                                    p = mTubes[i].Row + (mTubes[i].Col - 2) * NRows;

                                    // Directions multiply to 1 when both tubes run the same way,
                                    // so segment j faces segment j. Otherwise the segment order is
                                    // reversed: with NSegs = 10, segment 3 faces segment 8 of the
                                    // upstream tube. Inline air keeps its mass flow; only enthalpy
                                    // and humidity ratio are carried.
                                    if ((int)mTubes[i].Direction * (int)mTubes[p].Direction == 1) {
                                        residual += Math.Abs(mTubes[i].Segments[j].hAirIn - mTubes[p].Segments[j].hAirOut);
                                        mTubes[i].Segments[j].hAirIn = mTubes[p].Segments[j].hAirOut;
                                        mTubes[i].Segments[j].HRAirIn = mTubes[p].Segments[j].HRAirOut;
                                    }
                                    else {
                                        residual += Math.Abs(mTubes[i].Segments[j].hAirIn -
                                            mTubes[p].Segments[NSegs - j + 1].hAirOut);
                                        mTubes[i].Segments[j].hAirIn = mTubes[p].Segments[NSegs - j + 1].hAirOut;
                                        mTubes[i].Segments[j].HRAirIn = mTubes[p].Segments[NSegs - j + 1].HRAirOut;
                                    }
                                }
                            }
                        }
                        break;

                    case (int)TubeConfiguration.StaggeredConvergent:

                        for (i = 1; i <= Tubes.Count; i++) {
                            // Check to see if it is at least the second tube of it's col

                            if (i > NRows) {
                                for (j = 1; j <= NSegs; j++) {
                                    if (mTubes[i].Col % 2 == 0)
                                    {
                                        // In the convergent layout, even columns sit half a row
                                        // lower (see CalculateBendRadius), between rows r and r +
                                        // 1 of the previous column, so both feed them. The last
                                        // row has no row below, so p serves twice and the mix
                                        // returns p's values, mass flow included.
                                        if (mTubes[i].Row < NRows) {
                                            p = mTubes[i].Row + (mTubes[i].Col - 2) * NRows;
                                            q = mTubes[i].Row + (mTubes[i].Col - 2) * NRows + 1;
                                        }
                                        else  // p is the last tube of Col
                                        {
                                            p = mTubes[i].Row + (mTubes[i].Col - 2) * NRows;
                                            q = mTubes[i].Row + (mTubes[i].Col - 2) * NRows;
                                        }


                                        if ((int)mTubes[i].Direction * (int)mTubes[p].Direction == 1) {
                                            m1 = mTubes[p].Segments[j].MassflowRateAir;
                                            h1 = mTubes[p].Segments[j].HRAirOut;
                                            t1 = mTubes[p].Segments[j].hAirOut;
                                        }
                                        else {
                                            m1 = mTubes[p].Segments[NSegs - j + 1].MassflowRateAir;
                                            h1 = mTubes[p].Segments[NSegs - j + 1].HRAirOut;
                                            t1 = mTubes[p].Segments[NSegs - j + 1].hAirOut;
                                        }

                                        if ((int)mTubes[i].Direction * (int)mTubes[q].Direction == 1) {
                                            m2 = mTubes[q].Segments[j].MassflowRateAir;
                                            h2 = mTubes[q].Segments[j].HRAirOut;
                                            t2 = mTubes[q].Segments[j].hAirOut;
                                        }
                                        else {
                                            m2 = mTubes[q].Segments[NSegs - j + 1].MassflowRateAir;
                                            h2 = mTubes[q].Segments[NSegs - j + 1].HRAirOut;
                                            t2 = mTubes[q].Segments[NSegs - j + 1].hAirOut;
                                        }
                                    }
                                    else
                                    {
                                        // Odd columns draw on rows r - 1 and r of the previous
                                        // even column. Row 1 uses p alone.
                                        if (mTubes[i].Row > 1) {
                                            p = mTubes[i].Row + (mTubes[i].Col - 2) * NRows - 1;
                                            q = mTubes[i].Row + (mTubes[i].Col - 2) * NRows;
                                        }
                                        else // p is in the first row of Col
                                        {
                                            p = mTubes[i].Row + (mTubes[i].Col - 2) * NRows;
                                            q = mTubes[i].Row + (mTubes[i].Col - 2) * NRows;

                                        }

                                        if ((int)mTubes[i].Direction * (int)mTubes[p].Direction == 1) {
                                            m1 = mTubes[p].Segments[j].MassflowRateAir;
                                            h1 = mTubes[p].Segments[j].HRAirOut;
                                            t1 = mTubes[p].Segments[j].hAirOut;
                                        }
                                        else {
                                            m1 = mTubes[p].Segments[NSegs - j + 1].MassflowRateAir;
                                            h1 = mTubes[p].Segments[NSegs - j + 1].HRAirOut;
                                            t1 = mTubes[p].Segments[NSegs - j + 1].hAirOut;
                                        }

                                        if ((int)mTubes[i].Direction * (int)mTubes[q].Direction == 1) {
                                            m2 = mTubes[q].Segments[j].MassflowRateAir;
                                            h2 = mTubes[q].Segments[j].HRAirOut;
                                            t2 = mTubes[q].Segments[j].hAirOut;
                                        }
                                        else {
                                            m2 = mTubes[q].Segments[NSegs - j + 1].MassflowRateAir;
                                            h2 = mTubes[q].Segments[NSegs - j + 1].HRAirOut;
                                            t2 = mTubes[q].Segments[NSegs - j + 1].hAirOut;
                                        }
                                    }

                                    // t1 and t2 hold hAirOut, and h1 and h2 hold HRAirOut. Inflows
                                    // mix by mass weight: m1 = 0.006 at 40000 and m2 = 0.004 at
                                    // 45000 give (240 + 180) / 0.01 = 42000, and the segment mass
                                    // flow becomes the mean, 0.005. The residual counts the change
                                    // in hAirIn before it is overwritten.
                                    residual += Math.Abs(mTubes[i].Segments[j].hAirIn - (m1 * t1 + m2 * t2) / (m1 + m2));

                                    // Assigns

                                    mTubes[i].Segments[j].MassflowRateAir = 0.5 * (m1 + m2);
                                    mTubes[i].Segments[j].hAirIn = (m1 * t1 + m2 * t2) / (m1 + m2);
                                    mTubes[i].Segments[j].HRAirIn = (m1 * h1 + m2 * h2) / (m1 + m2);
                                }
                            }
                        }
                        break;

                    case (int)TubeConfiguration.StaggeredDivergent:

                        for (i = 1; i <= Tubes.Count; i++) {
                            // Check to see if it is at least the second tube of it's col

                            if (i > NRows) {
                                for (j = 1; j <= NSegs; j++) {
                                    if (mTubes[i].Col % 2 == 0)
                                    {
                                        // The divergent layout mirrors the convergent one. Even
                                        // columns sit half a row higher and draw on rows r - 1 and
                                        // r; odd columns draw on rows r and r + 1.
                                        if (mTubes[i].Row > 1) {
                                            p = mTubes[i].Row + (mTubes[i].Col - 2) * NRows - 1;
                                            q = mTubes[i].Row + (mTubes[i].Col - 2) * NRows;
                                        }
                                        else  // p is the 1st tube of Col
                                        {
                                            p = mTubes[i].Row + (mTubes[i].Col - 2) * NRows;
                                            q = mTubes[i].Row + (mTubes[i].Col - 2) * NRows;
                                        }


                                        if ((int)mTubes[i].Direction * (int)mTubes[p].Direction == 1) {
                                            m1 = mTubes[p].Segments[j].MassflowRateAir;
                                            h1 = mTubes[p].Segments[j].HRAirOut;
                                            t1 = mTubes[p].Segments[j].hAirOut;
                                        }
                                        else {
                                            m1 = mTubes[p].Segments[NSegs - j + 1].MassflowRateAir;
                                            h1 = mTubes[p].Segments[NSegs - j + 1].HRAirOut;
                                            t1 = mTubes[p].Segments[NSegs - j + 1].hAirOut;
                                        }

                                        if ((int)mTubes[i].Direction * (int)mTubes[q].Direction == 1) {
                                            m2 = mTubes[q].Segments[j].MassflowRateAir;
                                            h2 = mTubes[q].Segments[j].HRAirOut;
                                            t2 = mTubes[q].Segments[j].hAirOut;
                                        }
                                        else {
                                            m2 = mTubes[q].Segments[NSegs - j + 1].MassflowRateAir;
                                            h2 = mTubes[q].Segments[NSegs - j + 1].HRAirOut;
                                            t2 = mTubes[q].Segments[NSegs - j + 1].hAirOut;
                                        }
                                    }
                                    else
                                    {
                                        if (mTubes[i].Row < NRows) {
                                            p = mTubes[i].Row + (mTubes[i].Col - 2) * NRows;
                                            q = mTubes[i].Row + (mTubes[i].Col - 2) * NRows + 1;
                                        }
                                        else // p is in the last row of Col
                                        {
                                            p = mTubes[i].Row + (mTubes[i].Col - 2) * NRows;
                                            q = mTubes[i].Row + (mTubes[i].Col - 2) * NRows;

                                        }

                                        if ((int)mTubes[i].Direction * (int)mTubes[p].Direction == 1) {
                                            m1 = mTubes[p].Segments[j].MassflowRateAir;
                                            h1 = mTubes[p].Segments[j].HRAirOut;
                                            t1 = mTubes[p].Segments[j].hAirOut;
                                        }
                                        else {
                                            m1 = mTubes[p].Segments[NSegs - j + 1].MassflowRateAir;
                                            h1 = mTubes[p].Segments[NSegs - j + 1].HRAirOut;
                                            t1 = mTubes[p].Segments[NSegs - j + 1].hAirOut;
                                        }

                                        if ((int)mTubes[i].Direction * (int)mTubes[q].Direction == 1) {
                                            m2 = mTubes[q].Segments[j].MassflowRateAir;
                                            h2 = mTubes[q].Segments[j].HRAirOut;
                                            t2 = mTubes[q].Segments[j].hAirOut;
                                        }
                                        else {
                                            m2 = mTubes[q].Segments[NSegs - j + 1].MassflowRateAir;
                                            h2 = mTubes[q].Segments[NSegs - j + 1].HRAirOut;
                                            t2 = mTubes[q].Segments[NSegs - j + 1].hAirOut;
                                        }
                                    }

                                    residual += Math.Abs(mTubes[i].Segments[j].hAirIn - (m1 * t1 + m2 * t2) / (m1 + m2));

                                    // Assigns

                                    mTubes[i].Segments[j].MassflowRateAir = 0.5 * (m1 + m2);
                                    mTubes[i].Segments[j].hAirIn = (m1 * t1 + m2 * t2) / (m1 + m2);
                                    mTubes[i].Segments[j].HRAirIn = (m1 * h1 + m2 * h2) / (m1 + m2);
                                }
                            }
                        }
                        break;
                    case (int)TubeConfiguration.StaggeredConvergentAlternatingRows:

                        for (i = 1; i <= Tubes.Count; i++) {
                            // Check to see if it is at least the second tube of it's col

                            if (i > NRows) {
                                for (j = 1; j <= NSegs; j++) {
                                    // In the alternating-row layout, each block of 2 * NRows - 1
                                    // tube numbers holds an odd column of NRows tubes and an even
                                    // column of NRows - 1. An even column's row r draws on rows r
                                    // and r + 1 of the odd column before it: with NRows = 4, tube
                                    // 5 (column 2, row 1) takes tubes 1 and 2.
                                    if (mTubes[i].Col % 2 == 0)
                                    {
                                        p = mTubes[i].Row + (2 * NRows - 1) * ((mTubes[i].Col - 2) / 2);
                                        q = p + 1;


                                        if ((int)mTubes[i].Direction * (int)mTubes[p].Direction == 1) {
                                            m1 = mTubes[p].Segments[j].MassflowRateAir;
                                            h1 = mTubes[p].Segments[j].HRAirOut;
                                            t1 = mTubes[p].Segments[j].hAirOut;
                                        }
                                        else {
                                            m1 = mTubes[p].Segments[NSegs - j + 1].MassflowRateAir;
                                            h1 = mTubes[p].Segments[NSegs - j + 1].HRAirOut;
                                            t1 = mTubes[p].Segments[NSegs - j + 1].hAirOut;
                                        }

                                        if ((int)mTubes[i].Direction * (int)mTubes[q].Direction == 1) {
                                            m2 = mTubes[q].Segments[j].MassflowRateAir;
                                            h2 = mTubes[q].Segments[j].HRAirOut;
                                            t2 = mTubes[q].Segments[j].hAirOut;
                                        }
                                        else {
                                            m2 = mTubes[q].Segments[NSegs - j + 1].MassflowRateAir;
                                            h2 = mTubes[q].Segments[NSegs - j + 1].HRAirOut;
                                            t2 = mTubes[q].Segments[NSegs - j + 1].hAirOut;
                                        }
                                    }
                                    else
                                    {
                                        if (mTubes[i].Row == 1) // 1 & 4 connected, 4 Row1 Col = 3
                                        {
                                            p = mTubes[i].Row + (2 * NRows - 1) * ((mTubes[i].Col - 3) / 2) + NRows;
                                            q = p;
                                        }
                                        else if (mTubes[i].Row == NRows) {
                                            p = (2 * NRows - 1) * ((mTubes[i].Col - 1) / 2);
                                            q = p;
                                        }
                                        else {
                                            p = mTubes[i].Row + (2 * NRows - 1) * ((mTubes[i].Col - 3) / 2) + (NRows - 1);
                                            q = p + 1;
                                        }

                                        if ((int)mTubes[i].Direction * (int)mTubes[p].Direction == 1) {
                                            m1 = mTubes[p].Segments[j].MassflowRateAir;
                                            h1 = mTubes[p].Segments[j].HRAirOut;
                                            t1 = mTubes[p].Segments[j].hAirOut;
                                        }
                                        else {
                                            m1 = mTubes[p].Segments[NSegs - j + 1].MassflowRateAir;
                                            h1 = mTubes[p].Segments[NSegs - j + 1].HRAirOut;
                                            t1 = mTubes[p].Segments[NSegs - j + 1].hAirOut;
                                        }

                                        if ((int)mTubes[i].Direction * (int)mTubes[q].Direction == 1) {
                                            m2 = mTubes[q].Segments[j].MassflowRateAir;
                                            h2 = mTubes[q].Segments[j].HRAirOut;
                                            t2 = mTubes[q].Segments[j].hAirOut;
                                        }
                                        else {
                                            m2 = mTubes[q].Segments[NSegs - j + 1].MassflowRateAir;
                                            h2 = mTubes[q].Segments[NSegs - j + 1].HRAirOut;
                                            t2 = mTubes[q].Segments[NSegs - j + 1].hAirOut;
                                        }
                                    }

                                    residual += Math.Abs(mTubes[i].Segments[j].hAirIn - (m1 * t1 + m2 * t2) / (m1 + m2));

                                    // Assigns

                                    mTubes[i].Segments[j].MassflowRateAir = 0.5 * (m1 + m2);
                                    mTubes[i].Segments[j].hAirIn = (m1 * t1 + m2 * t2) / (m1 + m2);
                                    mTubes[i].Segments[j].HRAirIn = (m1 * h1 + m2 * h2) / (m1 + m2);
                                }
                            }
                        }
                        break;
                } //end switch
                
                Trace.WriteLineIf(TraceDetails.TraceInfo,"HXTFSolver.SuccessiveAirSide : Raw Residual = " + residual.ToString());

                // Tube 1 segment 1 lies in the first column and is never rewritten here, so its
                // inlet enthalpy is a fixed scale between calls. A raw sum of 500 with a scale of
                // 40000, 8 tubes and 10 segments gives 500 / 3200000, about 0.000156. A zero scale
                // gives infinity or NaN, and a Configuration not listed returns 0.
                double firstHXAirH = mTubes[1].Segments[1].hAirIn;
              
                residual = residual / (firstHXAirH * Tubes.Count * NSegs);

                Trace.WriteLineIf(TraceDetails.TraceVerbose,"HXTFSolver.SuccessiveAirSide : Before Exit");

                return residual;
            }
            catch (Exception exc) {
                throw exc;
            }
        }

        /// <summary>
        /// Sets the inlet air state on every segment of every tube from the per-row, per-segment
        /// inlet arrays: pressure, dry air mass flow, humidity ratio, enthalpy and face velocity.
        /// In staggered layouts, a shifted tube averages the two rows in front of it.
        /// </summary>
        protected override void InitializeAirSide() {
            Trace.WriteLineIf(TraceDetails.TraceInfo, "InitializeAirSide : Enter");
            base.InitializeAirSide();
            int i, j, j1;
            double M;

            #region CALCULATE AIR HUMIDITY AND TEMPERATURE
            
            double[,] aM_FecAir = new double[NRows + 1, NSegs + 1]; ;
            double[,] aM_HrAir = new double[NRows + 1, NSegs + 1];
            double[,] aM_HAir = new double[NRows + 1, NSegs + 1];

            // When the shell fluid is Water, moisture is zeroed in mRHAir itself, so every later
            // read of mRHAir, such as in CalculateDimensions, also sees 0.
            if (this.mShellFluid == Refrigerant.Water) {
                for (int k1 = 0; k1 < this.mRHAir.GetLength(0); k1++) {
                    for (int k2 = 0; k2 < this.mRHAir.GetLength(1); k2++) {
                        this.mRHAir[k1, k2] = 0;
                    }
                }
            }

            double area_h = this.mTFGeometryData.TubeLength;

            double p0 = this.mAirSideData.Pressure;
            double mw_air;

            double SigmaShared = 0; double HRShared = 0; double RhoShared = 0; double HShared = 0;
            // Each row and segment of the face gets enthalpy, humidity ratio and density from its
            // inlet temperature and moisture at the air-side pressure.
            for (i = 1; i <= NRows; i++) {
                for (j = 1; j <= NSegs; j++) {
                    mw_air = mRHAir[i, j];
                    M = this.mTAir[i, j];

                    GetSecondaryFluid_ThermTPRH(this.mShellFluid, M, p0, mw_air, ref SigmaShared, ref HRShared, ref RhoShared, ref HShared);

                    aM_HAir[i, j] = HShared;
                    aM_HrAir[i, j] = HRShared;
                    // The per-segment air mass flow is counted on a dry basis: velocity times
                    // density times segment face area (tube length times mTubeVerticalSpacing, divided by NSegs),
                    // times (1 - humidity ratio). For example, 2 m/s, 1.2 kg/m3, L = 1 m, mTubeVerticalSpacing =
                    // 0.025 m, 10 segments and HR = 0.01 give about 0.00594 kg/s.
                    aM_FecAir[i, j] = ( 1 - HRShared )
                        * mVAir[i, j] * RhoShared * area_h * this.mTubeVerticalSpacing / NSegs;
                }
            }
            #endregion

            #region INITIALIZING AIR SIDE PROPERTIES:MASS FLOW RATE - HUMIDITY RATIO - AIR ENTHALPY

            // Every segment starts at the air-side pressure; a Configuration not listed below gets
            // nothing else.
            for (i = 1; i <= NTubes; i++) {
                for (j = 1; j <= NSegs; j++) {
                    Tubes[i].Segments[j].PAirIn = p0;
                }
            }

            // Face segment j maps to tube segment j, or to NSegs - j + 1 for a tube running
            // InScreen, since segments are counted along each tube's own direction. For columns
            // after the first, SuccessiveAirSide later replaces hAirIn and HRAirIn, but VAir keeps
            // the value set here.
            switch (this.mTFGeometryData.Configuration) {
                case (int)TubeConfiguration.Inline:
                    for (i = 1; i <= this.NTubes; i++) {
                        for (j = 1; j <= this.NSegs; j++) {
                            if (this.Tubes[i].Direction == HXTubeDirection.InScreen) {
                                j1 = this.NSegs - j + 1;
                            }
                            else {
                                j1 = j;
                            }

                            this.Tubes[i].Segments[j1].MassflowRateAir = aM_FecAir[this.Tubes[i].Row, j];
                            this.Tubes[i].Segments[j1].HRAirIn = aM_HrAir[this.Tubes[i].Row, j];
                            this.Tubes[i].Segments[j1].hAirIn = aM_HAir[this.Tubes[i].Row, j];
                            this.Tubes[i].Segments[j1].VAir = this.mVAir[this.Tubes[i].Row, j];
                        }
                    }
                    break;
                case (int)TubeConfiguration.StaggeredConvergent:
                case (int)TubeConfiguration.StaggeredConvergentAlternatingRows:
                    for (i = 1; i <= this.NTubes; i++) {
                        for (j = 1; j <= this.NSegs; j++) {
                            double M1, M2, m_mass1, m_mass2, h1, h2, vel1, vel2;
                            // Even columns of the convergent layouts average rows r and r + 1 of
                            // the face arrays, mixing enthalpy and humidity ratio by mass weight
                            // and taking the mean mass flow and velocity. The last row and all odd
                            // columns use their own row, which leaves the values unchanged. In
                            // this branch h1 and h2 carry humidity ratio, and m_mass1 and m_mass2
                            // carry enthalpy.
                            if (this.Tubes[i].Col % 2 == 0) {
                                if (this.Tubes[i].Row < this.NRows) {
                                    M2 = aM_FecAir[this.Tubes[i].Row + 1, j];
                                    M1 = aM_FecAir[this.Tubes[i].Row, j];
                                    h2 = aM_HrAir[this.Tubes[i].Row + 1, j];
                                    h1 = aM_HrAir[this.Tubes[i].Row, j];
                                    m_mass2 = aM_HAir[this.Tubes[i].Row + 1, j];
                                    m_mass1 = aM_HAir[this.Tubes[i].Row, j];
                                    vel2 = this.mVAir[this.Tubes[i].Row + 1, j];
                                    vel1 = this.mVAir[this.Tubes[i].Row, j];
                                }
                                else {
                                    M1 = aM_FecAir[this.Tubes[i].Row, j];
                                    M2 = aM_FecAir[this.Tubes[i].Row, j];
                                    h1 = aM_HrAir[this.Tubes[i].Row, j];
                                    h2 = aM_HrAir[this.Tubes[i].Row, j];
                                    m_mass1 = aM_HAir[this.Tubes[i].Row, j];
                                    m_mass2 = aM_HAir[this.Tubes[i].Row, j];
                                    vel1 = this.mVAir[this.Tubes[i].Row, j];
                                    vel2 = this.mVAir[this.Tubes[i].Row, j];
                                }
                            }
                            else {
                                M1 = aM_FecAir[this.Tubes[i].Row, j];
                                M2 = aM_FecAir[this.Tubes[i].Row, j];
                                h1 = aM_HrAir[this.Tubes[i].Row, j];
                                h2 = aM_HrAir[this.Tubes[i].Row, j];
                                m_mass1 = aM_HAir[this.Tubes[i].Row, j];
                                m_mass2 = aM_HAir[this.Tubes[i].Row, j];
                                vel1 = this.mVAir[this.Tubes[i].Row, j];
                                vel2 = this.mVAir[this.Tubes[i].Row, j];
                            }
                            if (this.Tubes[i].Direction == HXTubeDirection.InScreen) {
                                j1 = this.NSegs - j + 1;
                            }
                            else {
                                j1 = j;
                            }

                            this.Tubes[i].Segments[j1].MassflowRateAir = 0.5 * (M1 + M2);
                            this.Tubes[i].Segments[j1].HRAirIn = (M1 * h1 + M2 * h2) / (M1 + M2);
                            this.Tubes[i].Segments[j1].hAirIn = (M1 * m_mass1 + M2 * m_mass2) / (M1 + M2);
                            this.Tubes[i].Segments[j1].VAir = 0.5 * (vel1 + vel2);

                        }
                    }
                    break;
                case (int)TubeConfiguration.StaggeredDivergent:
                    for (i = 1; i <= this.NTubes; i++) {
                        for (j = 1; j <= this.NSegs; j++) {
                            double M1, M2, m_mass1, m_mass2, h1, h2, vel1, vel2;
                            // Divergent even columns average rows r - 1 and r instead. In this
                            // branch m_mass carries humidity ratio and h carries enthalpy, and the
                            // assignments below follow that.
                            if (this.Tubes[i].Col % 2 == 0) {
                                if (this.Tubes[i].Row > 1) {
                                    M1 = aM_FecAir[this.Tubes[i].Row - 1, j];
                                    M2 = aM_FecAir[this.Tubes[i].Row, j];
                                    m_mass1 = aM_HrAir[this.Tubes[i].Row - 1, j];
                                    m_mass2 = aM_HrAir[this.Tubes[i].Row, j];
                                    h1 = aM_HAir[this.Tubes[i].Row - 1, j];
                                    h2 = aM_HAir[this.Tubes[i].Row, j];
                                    vel1 = this.mVAir[this.Tubes[i].Row - 1, j];
                                    vel2 = this.mVAir[this.Tubes[i].Row, j];
                                }
                                else {
                                    M1 = aM_FecAir[this.Tubes[i].Row, j];
                                    M2 = aM_FecAir[this.Tubes[i].Row, j];
                                    m_mass1 = aM_HrAir[this.Tubes[i].Row, j];
                                    m_mass2 = aM_HrAir[this.Tubes[i].Row, j];
                                    h1 = aM_HAir[this.Tubes[i].Row, j];
                                    h2 = aM_HAir[this.Tubes[i].Row, j];
                                    vel1 = this.mVAir[this.Tubes[i].Row, j];
                                    vel2 = this.mVAir[this.Tubes[i].Row, j];
                                }
                            }
                            else {
                                M1 = aM_FecAir[this.Tubes[i].Row, j];
                                M2 = aM_FecAir[this.Tubes[i].Row, j];
                                m_mass1 = aM_HrAir[this.Tubes[i].Row, j];
                                m_mass2 = aM_HrAir[this.Tubes[i].Row, j];
                                h1 = aM_HAir[this.Tubes[i].Row, j];
                                h2 = aM_HAir[this.Tubes[i].Row, j];
                                vel1 = this.mVAir[this.Tubes[i].Row, j];
                                vel2 = this.mVAir[this.Tubes[i].Row, j];
                            }
                            if (this.Tubes[i].Direction == HXTubeDirection.InScreen) {
                                j1 = this.NSegs - j + 1;
                            }
                            else {
                                j1 = j;
                            }

                            this.Tubes[i].Segments[j1].MassflowRateAir = 0.5 * (M1 + M2);
                            this.Tubes[i].Segments[j1].HRAirIn = (M1 * m_mass1 + M2 * m_mass2) / (M1 + M2);
                            this.Tubes[i].Segments[j1].hAirIn = (M1 * h1 + M2 * h2) / (M1 + M2);
                            this.Tubes[i].Segments[j1].VAir = 0.5 * (vel1 + vel2);
                        }
                    }
                    break;

            }
            #endregion
            Trace.WriteLineIf(TraceDetails.TraceInfo, "InitializeAirSide : Exit");
        }

        /// <summary>
        /// Runs the fin conduction model for fin number FinNum. Wall temperatures from the tubes
        /// are placed on the grid first, then the jagged-cut solver works on that grid, using the
        /// per-segment grid counts from the input geometry and the given cut array.
        /// </summary>
        protected void CalcHeatConduction(ConductionGrid grid , int FinNum
            , string str_Temp, string str_flux , double[,,] Cuts_Array){

            int configuration = mTFGeometryData.Configuration;
            int nt = FinNum;

            grid.AssignTWall(mHXData, mTubes, nt, mHXData.TubeFinGeometryData.XGridPerSegment,
                mHXData.TubeFinGeometryData.YGridPerSegment, this.NSegs);

            grid.ConductionSolver_JAGGED_CUT(mHXData, mTubes,
                mHXData.TubeFinGeometryData.XGridPerSegment, mHXData.TubeFinGeometryData.YGridPerSegment,
                nt, str_Temp, this.NSegs, Cuts_Array);

        }

        /// <summary>
        /// Iterates over junctions and tubes and assigns directions.  
        /// Clocks though junctions.  Use instead of strTFData.NayBur
        /// </summary>
        protected virtual void TrackTubeDirection() {
            // Each pass walks the junctions in order: it reads the direction of the tube flowing
            // in (-1), and each tube flowing out (1) gets the opposite sign. For a chain 1 to 2 to
            // 3, with tube 1 seeded by its inlet stream, tube 2 gets the opposite of tube 1 and
            // tube 3 the same as tube 1.
            int i, k,dir;
            int junctionFlowDirection = 0;
            int tubesDone;
            int loopCounter = 0;

            // Passes repeat because a junction may be visited before its incoming tube has a
            // direction. That junction copies the value it finds, and a later pass corrects it
            // once the upstream tube is set.
            do {
                loopCounter++;
                for (k = 1; k <= this.NJunctions; k++) {

                    for (i = 1; i <= NTubes; i++) {
                        if (this.mJTA[k, i] == -1) {
                            junctionFlowDirection = (int)Tubes[i].Direction;
                        }
                    }

                    for (i = 1; i <= NTubes; i++) {
                        if (this.mJTA[k, i] == 1) {
                            Tubes[i].Direction = (HXTubeDirection)(-1 * junctionFlowDirection);
                        }
                    }
                }

                // The loop stops when the absolute integer directions, with each PluggedUnused
                // tube counted as 1, add up to NTubes.
                tubesDone = 0;
                for (i = 1; i <= NTubes; i++) {
                    if (Tubes[i].TubeType == HXTubeEndHeaderType.PluggedUnused)
                        {
                        tubesDone += Math.Abs(1);
                        }
                    else
                        {
                        tubesDone += Math.Abs((int)Tubes[i].Direction);
                        }
                }
            }
            while (tubesDone < NTubes && loopCounter <= NTubes);

            // More than NTubes passes throws ApplicationException.
            if (loopCounter > NTubes) {
                throw new ApplicationException("Error tracking tube direction");
            }
        }

       

    }
}// namespace
