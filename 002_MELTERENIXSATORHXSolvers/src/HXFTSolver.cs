/*
 * Finned flat-tube coil solver built on HXSolver. SetCoilInputs copies geometry, property-library
 * paths, fin, air-side, material and stream data into the base class's protected fields, and every
 * override here then works from that shared state. ValidateJTA checks the junction-by-tube matrix
 * mJTA, spreads flow directions from the inlet tubes and numbers tubes by row and column;
 * CalculateBendRadius, InitializeAirSide and SuccessiveAirSide depend on that numbering, and
 * CalculateAirHTCDP reads areas and averages that CalculateDimensions sets. The header routines
 * step pressure along a header one tube at a time, choosing liquid, vapour or two-phase
 * correlations from the local quality and rewriting the shared RefrigerantHTCDPInputs object as
 * they go. Tube, segment, junction and air-grid arrays are indexed from 1, and slot 0 is left
 * unused.
 */
using System;

using MELTEREN.IXSATOR.Common;

using MELTEREN.Fluids;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Class representing a heat exchanger solver for flat tube geometries
    /// </summary>
    public class HXFTSolver : HXSolver
    {
        /// <summary>
        /// Set on the first Dispose call only. It guards nothing else in this class.
        /// </summary>
        bool mDisposed;
        /// <summary>
        /// Flat-tube geometry taken from the inputs through Clone in AssignGeometryData. Every
        /// geometry read in this class goes through this field, cast to HXTubeFinGeometryData, so
        /// it must be assigned before any other override runs.
        /// </summary>
        protected HXFlatTubeGeometryData mFTGeometryData;

        /// <summary>
        /// Constructor, deligates to base constructor. 
        /// </summary>
        public HXFTSolver()
            : base() { }

        /// <summary>
        /// Marks the solver as disposed and delegates to the base dispose method. 
        /// </summary>
        /// <param name="disposing">Bool indicating if object is being disposed.</param>
        protected override void Dispose(bool disposing)
        {
            // Only the first call flips the flag. Later calls skip this block.
            if (!this.mDisposed)
            {
                this.mDisposed = true;
            }

            // Runs on every call, including repeated ones, so any guarding against double disposal
            // is left to the base class.
            base.Dispose(disposing);
        }

        /// <summary>
        /// Assigns and validate the HXData objec to the solver
        /// </summary>
        /// <param name="inputs">HX Data object</param>
        public override void SetCoilInputs(IHXData inputs)
        {
            // Cleared first so that if any of the assignment steps below throws, the solver stays
            // marked as not having valid inputs.
            mInputsAssigned = false;
            // The direct cast throws InvalidCastException when the IHXData passed in is not an
            // HXData.
            this.mHXData = (HXData)inputs;

            // Geometry must come first, because AssignAirSideData sizes its arrays from
            // mFTGeometryData and later steps read the tube counts and spacings set here.
            AssignGeometryData(mHXData);
            // A false return from AssignLibraryPaths aborts setup. The exception text carries both
            // library paths so the failing location can be seen.
            if (!AssignLibraryPaths(mHXData))
            {
                throw new ApplicationException("Failed to initialize BRITERIOProps with Paths =\n" + mHXData.LibraryPaths.PropertyLibraryPath + "\n" +
                    " Data Path =\n" + mHXData.LibraryPaths.PropertyLibraryDataPath);
            }
            // Fin, air-side, correlation and material data are copied in after the paths are
            // valid. Property calls made later in the solver depend on those paths.
            AssignFinData(mHXData);
            AssignAirSideData(mHXData);
            AssignHTCDPVFData(mHXData);
            AssignMaterialData(mHXData);

            // Streams come last. ValidateJTA and CalculateBendRadius read mInletStreams and
            // mOutletStreams by position.
            AssignStreams(mHXData);

            // Set only when every step above has returned without throwing.
            mInputsAssigned = true;
        }

        protected override void AssignGeometryData(HXData hxData)
        {
            // The geometry object is cast to HXTubeFinGeometryData to reach Clone, and the result
            // is cast back to HXFlatTubeGeometryData. An input that is not a flat-tube geometry
            // throws InvalidCastException here.
            this.mFTGeometryData = (HXFlatTubeGeometryData)((HXTubeFinGeometryData)hxData.FlatTubeGeometryData).Clone();
            // Total tubes are rows times columns. For example, 4 rows and 3 columns give 12 tubes.
            this.mTotalTubes = ((HXTubeFinGeometryData)this.mFTGeometryData).NRows * ((HXTubeFinGeometryData)this.mFTGeometryData).NColumns;
            this.mTubeVerticalSpacing = ((HXTubeFinGeometryData)this.mFTGeometryData).TubeVerticalSpacing;
            this.mTubeHorizontalSpacing = ((HXTubeFinGeometryData)this.mFTGeometryData).TubeHorizontalSpacing;
            // mJTA is a junction-by-tube matrix. A -1 entry marks a tube whose flow feeds that
            // junction and a +1 marks a tube fed by it, as TrackTubeDirection's propagation shows.
            this.mJTA = hxData.JTA;
        }

        /// <summary>
        /// Takes the air-side data object and fills three 1-based grids of inlet air temperature,
        /// velocity and moisture, one cell per air source and segment.
        /// </summary>
        protected override void AssignAirSideData(HXData hxData)
        {
            this.mAirSideData = hxData.AirSideData;
            // The grid gets one row per tube (rows times columns). The code in this class reads
            // only rows 1 to NRows, the coil-face rows.
            int NAirSource = ((HXTubeFinGeometryData)this.mFTGeometryData).NRows * ((HXTubeFinGeometryData)this.mFTGeometryData).NColumns;

            // The extra row and column leave index 0 unused, so cells run from [1,1] to
            // [NAirSource, NSegments].
            this.mVAir = new double[NAirSource + 1, ((HXTubeFinGeometryData)this.mFTGeometryData).NSegments + 1];
            this.mTAir = new double[NAirSource + 1, ((HXTubeFinGeometryData)this.mFTGeometryData).NSegments + 1];
            this.mRHAir = new double[NAirSource + 1, ((HXTubeFinGeometryData)this.mFTGeometryData).NSegments + 1];

            // The AirSideData object fills the grids in place. Temperatures stored here are
            // converted by subtracting 273.15 wherever air properties are looked up later.
            hxData.AirSideData.GetAirTemperature(this.mTAir);
            hxData.AirSideData.GetAirVelocity(this.mVAir);
            hxData.AirSideData.GetAirMoisture(this.mRHAir);

        }

        /// <summary>
        /// Sets a bend radius for each tube that feeds a junction. The radius is half the
        /// straight-line distance between the feeding tube and the tube the junction feeds, using
        /// tube positions laid out from Row, Col and the stagger pattern. ValidateJTA must run
        /// first, because it fills in Row and Col.
        /// </summary>
        protected override void CalculateBendRadius()
        {
            int tij, Rowj, Rowk, Colj, Colk;
            double TubeYj = 0, TubeYk = 0;
            double TubeXj = 0, TubeXk = 0;

            bool AreBendsApplied;

            // Bend pressure drop is switched off for the whole coil only when all three bend
            // factors are exactly zero. Any non-zero factor turns it on for every tube.
            if (mHXData.BendDPData.RLFactor == 0 && mHXData.BendDPData.RTPFactor == 0 && mHXData.BendDPData.RVFactor == 0)
            {
                AreBendsApplied = false;
            }
            else
            {
                AreBendsApplied = true;
            }

            for (tij = 1; tij <= NTubes; tij++)
            {
                Tubes[tij].ShouldCalculateBendDP = AreBendsApplied;
            }
            // Junctions are scanned one at a time. The coordinates found for one junction are used
            // for its feeding tubes before the next junction overwrites them.
            for (int i = 1; i <= NJunctions; i++) //Junction
            {
                for (tij = 1; tij <= NTubes; tij++)
                {
                    // If several tubes feed this junction, the highest-numbered one sets TubeXj
                    // and TubeYj, because later matches overwrite earlier ones.
                    if (this.mJTA[i, tij] == -1)
                    {
                        Rowj = Tubes[tij].Row;
                        Colj = Tubes[tij].Col;
                        // Column 1 sits at x = 0 and each further column adds one horizontal
                        // pitch. For example, column 3 with a 20 mm pitch gives x = 40 mm.
                        TubeXj = (Colj - 1) * mTubeHorizontalSpacing;
                        switch (((HXTubeFinGeometryData)mFTGeometryData).Configuration)
                        {
                            case (int)TubeConfiguration.Inline:
                                // Row 1 is placed highest. Y counts pitches up from the bottom
                                // row, so with NRows = 4 and a 10 mm pitch, row 1 sits at 30 mm
                                // and row 4 at 0.
                                TubeYj = ((double)(this.NRows) - (double)Rowj) * this.mTubeVerticalSpacing;
                                break;
                            case (int)TubeConfiguration.StaggeredConvergent:
                                // In the convergent stagger, even columns drop half a pitch. With
                                // NRows = 4, row 2, an even column and a 10 mm pitch: (4 - 2 -
                                // 0.5) × 10 = 15 mm, against 20 mm for an odd column.
                                if (Tubes[tij].Col % 2 == 0)//for even columns
                                {
                                    TubeYj = ((double)(this.NRows) - (double)Rowj - 0.5) * this.mTubeVerticalSpacing;
                                }
                                else
                                {
                                    TubeYj = ((double)(this.NRows) - (double)Rowj) * this.mTubeVerticalSpacing;
                                }
                                break;
                            case (int)TubeConfiguration.StaggeredDivergent:
                                // In the divergent stagger, even columns rise half a pitch
                                // instead. The same tube lands at (4 - 2 + 0.5) × 10 = 25 mm.
                                if (Tubes[tij].Col % 2 == 0)//for even columns
                                {
                                    TubeYj = ((double)(this.NRows) - (double)Rowj + 0.5) * this.mTubeVerticalSpacing;
                                }
                                else
                                {
                                    TubeYj = ((double)(this.NRows) - (double)Rowj) * this.mTubeVerticalSpacing;
                                }
                                break;
                        }
                    }
                    // The receiving tube's position is found the same way. With several +1 tubes
                    // at one junction, as in a split, the highest-numbered one is used.
                    if (this.mJTA[i, tij] == 1)
                    {
                        Rowk = Tubes[tij].Row;
                        Colk = Tubes[tij].Col;
                        TubeXk = (Colk - 1) * mTubeHorizontalSpacing;
                        switch (((HXTubeFinGeometryData)mFTGeometryData).Configuration)
                        {
                            case (int)TubeConfiguration.Inline:
                                TubeYk = ((double)(this.NRows) - (double)Rowk) * this.mTubeVerticalSpacing;
                                break;
                            case (int)TubeConfiguration.StaggeredConvergent:
                                if (Tubes[tij].Col % 2 == 0)//for even columns
                                {
                                    TubeYk = ((double)(this.NRows) - (double)Rowk - 0.5) * this.mTubeVerticalSpacing;
                                }
                                else
                                {
                                    TubeYk = ((double)(this.NRows) - (double)Rowk) * this.mTubeVerticalSpacing;
                                }
                                break;
                            case (int)TubeConfiguration.StaggeredDivergent:
                                if (Tubes[tij].Col % 2 == 0)//for even columns
                                {
                                    TubeYk = ((double)(this.NRows) - (double)Rowk + 0.5) * this.mTubeVerticalSpacing;
                                }
                                else
                                {
                                    TubeYk = ((double)(this.NRows) - (double)Rowk) * this.mTubeVerticalSpacing;
                                }
                                break;
                        }
                    }
                }

                // Every tube that feeds this junction gets the same radius, computed from the one
                // feeding and one receiving position found above.
                for (tij = 1; tij <= NTubes; tij++)
                {
                    if (this.mJTA[i, tij] == -1)
                    {
                        // Half the centre-to-centre distance. For example, a feeder at (0, 30) mm
                        // and a receiver at (0, 20) mm give 0.5 × 10 = 5 mm; a diagonal move of 20
                        // mm across and 10 mm down gives about 11.2 mm.
                        Tubes[tij].BendRadius = 0.5 * Math.Sqrt(Math.Pow((TubeXj - TubeXk), 2) + Math.Pow((TubeYj - TubeYk), 2));
                    }
                }
            }
            // Outlet tubes have their radius forced to zero, overriding anything set in the
            // junction loop. mOutletStreams is indexed from 0 while tube numbers start at 1.
            for (int jk = 0; jk < this.NOutletStreams; jk++)
            {
                Tubes[this.mOutletStreams[jk].TubeNumber].BendRadius = 0;
            }
        }

        /// <summary>
        /// Evaluates air properties at a single state, packs geometry, fin data and the averages
        /// from CalculateDimensions into correlation inputs, and gets the air-side pressure drop,
        /// heat-transfer coefficient grid and fin efficiency grid. It then writes the coefficient
        /// and efficiency into every tube segment. Segment VAir values must already be set by
        /// InitializeAirSide.
        /// </summary>
        protected override void CalculateAirHTCDP()
        {
            double[] TAir = new double[4];
            double rho, k, mu;
            double[,] mHTCAir, mDPAir, mEffFinSurface;
            int it, iseg;
            double CpAir;

            MELTEREN.IXSATOR.Correlations.AirHTCDPInputs AirInputData = new MELTEREN.IXSATOR.Correlations.AirHTCDPInputs();

            // Properties for the whole coil come from the first face cell [1,1] only, not from an
            // average over the face.
            TAir[0] = (this.mTAir[1, 1] - 273.15); // Coverted from K to C
            // These three slots are temperature, the pressure argument and moisture, in the order
            // that the dry-air property calls below expect.
            TAir[1] = 101.325;
            TAir[2] = this.mRHAir[1, 1];

            rho = this.mDryAirProps.rho_TPRH(TAir[0], TAir[1], TAir[2], Units.UnitSystem.SIK);
            CpAir = this.mDryAirProps.Cp_TPRH(TAir[0], TAir[1], TAir[2], Units.UnitSystem.SIK);
            k = this.mDryAirProps.k_T(TAir[0], Units.UnitSystem.SIK);
            mu = this.mDryAirProps.mu_T(TAir[0], Units.UnitSystem.SIK);
            
            // Setup Data Structure to get Air HTC and DP

            AirInputData.AirConductivity = k;
            AirInputData.AirDensity = rho;
            // Specific heat is multiplied by 1000 before it goes to the correlation. The same
            // factor is applied to air enthalpy in InitializeAirSide.
            AirInputData.AirSpecificHeat = CpAir * 1000.0;
            AirInputData.AirViscosity = mu;
            AirInputData.Rows = ((HXTubeFinGeometryData)this.mFTGeometryData).NRows;
            AirInputData.Columns = ((HXTubeFinGeometryData)this.mFTGeometryData).NColumns;
            AirInputData.Segments = ((HXTubeFinGeometryData)this.mFTGeometryData).NSegments;
            AirInputData.TotalTubes = this.mHXData.TotalTubes;
            // Outer tube size is the inner size plus a wall on each side. For example, an inner
            // height of 1.5 mm with a 0.3 mm wall gives 2.1 mm.
            AirInputData.TubeHeight = ((HXTubeFinGeometryData)this.mFTGeometryData).TubeInnerHeight + 2 * ((HXTubeFinGeometryData)this.mFTGeometryData).TubeThickness;
            AirInputData.TubeWidth = ((HXTubeFinGeometryData)this.mFTGeometryData).TubeInnerWidth + 2 * ((HXTubeFinGeometryData)this.mFTGeometryData).TubeThickness;
            // The round-tube diameter input is given the flat tube's outer height, so correlations
            // that read TubeOD see that height.
            AirInputData.TubeOD = AirInputData.TubeHeight;
            AirInputData.TubeLength = ((HXTubeFinGeometryData)this.mFTGeometryData).TubeLength;
            AirInputData.TubeVerticalSpacing = ((HXTubeFinGeometryData)this.mFTGeometryData).TubeVerticalSpacing;
            AirInputData.TubeHorizontalSpacing = ((HXTubeFinGeometryData)this.mFTGeometryData).TubeHorizontalSpacing;
            AirInputData.TubeConfiguration = ((HXTubeFinGeometryData)this.mFTGeometryData).Configuration;
            AirInputData.FinType = this.mFinData.FinType; // 0 = Plain Fin
            AirInputData.FinSpacing = this.mFinData.FinSpacing;
            AirInputData.FinThickness = this.mFinData.FinThickness;
            AirInputData.FinPatternDepth = this.mFinData.FinPatternDepth;
            AirInputData.FinProjectedLength = this.mFinData.FinProjectedLength;
            AirInputData.LouverAngle = this.mFinData.LouverAngle;
            AirInputData.LouverHeight = this.mFinData.LouverHeight;           
            AirInputData.LouverPitch = this.mFinData.LouverPitch;
            // These three areas, and the velocity, free-flow area and face area below, are set by
            // CalculateDimensions. If it has not run, they hold whatever value they had before.
            AirInputData.FinHeight = this.mFinHeight; //Added to support punched and lanced fins
            AirInputData.TubeArea = this.mAirHTArea; //Added to support punched and lanced fins
            AirInputData.FinArea = this.mSecondaryHTArea; //Added to support punched and lanced fins

            AirInputData.AirAvgVelocity = this.mAvgAirInletV;
            AirInputData.MinimumFreeFlowArea = this.mMinFreeFlowArea;
            AirInputData.FaceArea = this.mCoilFaceArea;

            // End Setup of Data Structure

            mHTCAir = new double[NTubes + 1, this.NSegs + 1];
            // One cell per tube and segment, indexed from 1 like the tube and segment arrays.
            mDPAir = new double[NTubes + 1, this.NSegs + 1];
            mEffFinSurface = new double[NTubes + 1, this.NSegs + 1];

            for (it = 1; it <= this.NTubes; it++)
            {
                for (iseg = 1; iseg <= this.NSegs; iseg++)
                {
                    // Despite its name, mDPAir is filled with each segment's air velocity. It is
                    // the velocity grid handed to both the pressure-drop and heat-transfer
                    // correlations below.
                    mDPAir[it, iseg] = this.Tubes[it].Segments[iseg].VAir;
                }
            }
            // Returns the single air-side pressure drop value kept in mAirADP.
            this.mAirADP = this.mCorrelations.GetAirDP(AirInputData, mDPAir);
            // Fills mHTCAir in place, one coefficient per tube segment.
            this.mCorrelations.GetAirHTC(AirInputData, mDPAir, mHTCAir);

            // Only the coefficient of tube 1, segment 1 is checked for a negative or NaN value.
            // Other cells are passed on as they are.
            double Havg = mHTCAir[1, 1];
            if ((Havg < 0.0) || double.IsNaN(Havg))
            {
                throw new ApplicationException("Negative or NaN Air side HTC encountered during computation." );
            }

            // Setup Fin Efficiency Structure

            MELTEREN.IXSATOR.Correlations.FinEfficiencyInputs FinInputData = new MELTEREN.IXSATOR.Correlations.FinEfficiencyInputs();

            // Fin efficiency reuses the outer tube sizes worked out for the air correlation, so
            // both correlations see the same geometry.
            FinInputData.Rows = ((HXTubeFinGeometryData)this.mFTGeometryData).NRows;
            FinInputData.Columns = ((HXTubeFinGeometryData)this.mFTGeometryData).NColumns;
            FinInputData.Segments = ((HXTubeFinGeometryData)this.mFTGeometryData).NSegments;
            FinInputData.TubeConfiguration = ((HXTubeFinGeometryData)this.mFTGeometryData).Configuration;
            FinInputData.TubeHeight = AirInputData.TubeHeight;
            FinInputData.TubeOD = FinInputData.TubeHeight;
            FinInputData.TubeWidth = AirInputData.TubeWidth;
            FinInputData.TubeLength = ((HXTubeFinGeometryData)this.mFTGeometryData).TubeLength;
            FinInputData.TubeArea = this.mAirHTArea;
            FinInputData.TubeVerticalSpacing = ((HXTubeFinGeometryData)this.mFTGeometryData).TubeVerticalSpacing;
            FinInputData.TubeHorizontalSpacing = ((HXTubeFinGeometryData)this.mFTGeometryData).TubeHorizontalSpacing;
            FinInputData.TubeThermalConductivity = this.mMaterialData.TubeThermalConductivity;
            FinInputData.FinSpacing = this.mFinData.FinSpacing;
            FinInputData.FinThickness = this.mFinData.FinThickness;
            FinInputData.FinArea = this.mSecondaryHTArea;
            FinInputData.FinType = this.mFinData.FinType;
            FinInputData.FinThermalConductivity = this.mMaterialData.FinThermalConductivity;
            // The tube-side fluid enum is passed as its integer value.
            FinInputData.Refrigerant = (int)this.mTubeFluid;
            FinInputData.HXType = 4;

            // End Setup of Data Structure
            if (!this.mCorrelations.InitializeFinEfficiency(this.mFinData))
            {
                // Reached when the fin data cannot set up the efficiency correlation. Nothing is
                // written to the segments in that case.
                throw new ApplicationException("Failed to initialize fin efficiency correlation");
            }
            // The efficiency grid is computed from the heat-transfer grid, so it must come after
            // GetAirHTC.
            this.mCorrelations.GetFinEfficiency(FinInputData, mHTCAir, mEffFinSurface);

            // Results are copied into each segment. Later heat-transfer steps read
            // FinEffectiveness and AHTC from the segments, not from these local arrays.
            for (it = 1; it <= NTubes; it++)
            {
                for (iseg = 1; iseg <= NSegs; iseg++)
                {
                    this.Tubes[it].Segments[iseg].FinEffectiveness = mEffFinSurface[it, iseg];
                    this.Tubes[it].Segments[iseg].AHTC = mHTCAir[it, iseg];
                }
            }
        }

        /// <summary>
        /// Works out fin count, fin and tube areas, face area, volume and minimum free-flow area
        /// for plain or offset-lanced fins. It also sets each segment's area ratio and averages the
        /// inlet air grid into a coil velocity, temperature, humidity, volume flow and mass flow.
        /// CalculateAirHTCDP reads these results.
        /// </summary>
        protected override void CalculateDimensions()
        {
            double HorizTubeDist, VertTubeDist, h, w, t;
            double height, width;
            double Length;
            double area;
            int j, i;
            double pitchRatio, ha;
            double TubeCrossSectionArea;

            VertTubeDist = ((HXTubeFinGeometryData)this.mFTGeometryData).TubeVerticalSpacing;
            HorizTubeDist = ((HXTubeFinGeometryData)this.mFTGeometryData).TubeHorizontalSpacing;
            h = ((HXTubeFinGeometryData)this.mFTGeometryData).TubeInnerHeight;
            w = ((HXTubeFinGeometryData)this.mFTGeometryData).TubeInnerWidth;
            t = ((HXTubeFinGeometryData)this.mFTGeometryData).TubeThickness;
            // Outer tube dimensions. The inner h and w are kept separately for the inside wetted
            // area used further down.
            height = h + 2 * t;
            width = w + 2 * t; 
            Length = ((HXTubeFinGeometryData)this.mFTGeometryData).TubeLength;

            double FinSpacing;
            double FinThickness;
            double LenFin;
            double mPi;
            int NFins;

            FinSpacing = this.mFinData.FinSpacing;
            FinThickness = this.mFinData.FinThickness;
            // One fin step is taken as twice the fin spacing.
            LenFin = FinSpacing + FinSpacing;
            mPi = (double)Length / (double)(LenFin);
            // The fin count is cut to an integer, not rounded. For example, a 0.5 m tube with 1.25
            // mm spacing gives 0.5 / 0.0025 = 200 fins.
            NFins = (int)mPi;

            // A plain fin is a single plate that covers the whole coil face, and the tubes pass
            // through it.
            if (this.mFinData.FinType == (int)FinType.Plain)
            {
                // The fin covers every row pitch in height and every column pitch in depth. For
                // example, 4 rows at 10 mm give 40 mm.
                this.mFinHeight = (float)(this.NRows) * this.mTubeVerticalSpacing;
                this.mFinDepth = (float)(this.NCols) * this.mTubeHorizontalSpacing;

                TubeCrossSectionArea = width * height;
                // Both faces of each fin count as area, minus the holes cut for the tubes. For
                // example, 200 × 2 × (0.04 × 0.02 - 8 × 0.0021 × 0.0161) gives about 0.266 m².
                this.mSecondaryHTArea = 2.0 * (float)NFins * (this.mFinDepth * this.mFinHeight - (float)NTubes * TubeCrossSectionArea);
                // Primary area is the outer perimeter times the tube length not covered by fin
                // thickness, summed over all tubes.
                this.mAirHTArea = 2 * (height + width) * (Length - (float)NFins * FinThickness) * (float)this.NTubes;
                this.mCoilFaceArea = this.mFinHeight * Length;
                this.mCoilVolume = this.mFinHeight * this.mFinDepth * Length;
                if (((HXTubeFinGeometryData)this.mFTGeometryData).Configuration == (int)TubeConfiguration.Inline)
                {
                    // Inline rows each give one open gap between vertically adjacent tubes, less
                    // what the fins block. For example, (0.010 - 0.002) × (0.5 - 200 × 0.0001) =
                    // 0.00384 m² per row.
                    area = (VertTubeDist - height) * (Length - (float)NFins * FinThickness);
                    this.mMinFreeFlowArea = (float)(this.NRows) * area;
                }
                else
                {
                    double Minimum_FreeFlowDistance;
                    double MFFA;
                    double Spacing_TwoTube;
                    double Distance_BetweenTubes;

                    // Centre-to-centre distance between a tube and its diagonal neighbour in the
                    // next staggered column: the square root of (half the vertical pitch)² plus
                    // (horizontal pitch)².
                    Spacing_TwoTube = Math.Sqrt((Math.Pow((this.mTubeVerticalSpacing / 2.0), 2) + this.mTubeHorizontalSpacing * this.mTubeHorizontalSpacing));
                    // Diagonal gap between tube surfaces, less a fin-blockage term taken from the
                    // vertical gap.
                    Distance_BetweenTubes = ((Spacing_TwoTube - height) - (VertTubeDist - height) * FinThickness * NFins / Length);


                    // Half the net vertical gap, since in a staggered layout the front-row gap
                    // splits into two diagonal passages.
                    Minimum_FreeFlowDistance = ((VertTubeDist - height) - (VertTubeDist - height) * FinThickness * NFins / Length) / 2.0;

                    // The narrower of the two passages limits the flow, and two of them are
                    // counted per tube pitch.
                    if (Minimum_FreeFlowDistance < Distance_BetweenTubes)
                    {
                        MFFA = 2.0 * Minimum_FreeFlowDistance;
                    }

                    else
                    {
                        MFFA = 2.0 * Distance_BetweenTubes;
                    }
                    // The variable is reused here to hold the full net vertical gap, which is then
                    // added once in the free-flow formula.
                    Distance_BetweenTubes = VertTubeDist - height - (VertTubeDist - height) * FinThickness * NFins / Length;

                    // For plain fins mFinHeight / pitch equals NRows, so this is (NRows - 1)
                    // limiting passages plus one vertical gap, times tube length.
                    this.mMinFreeFlowArea = ((this.mFinHeight / this.mTubeVerticalSpacing - 1.0) * MFFA + Distance_BetweenTubes) * Length;
                }
            }
            else if (mFinData.FinType == 6)// Offset lanced fins
            {
                if (mFinData.FinHeight == 0)
                {
                    // A zero input height means the fin fills the gap between two tubes. For
                    // example, 10 mm pitch minus 2.1 mm tube height gives 7.9 mm.
                    this.mFinHeight = VertTubeDist - height;
                }
                else
                {
                    this.mFinHeight = mFinData.FinHeight;
                }
                if (mFinData.FinDepth == 0)
                {
                    // A zero input depth means the fin is as deep as the tube's outer width.
                    this.mFinDepth = width;
                }
                else
                {
                    this.mFinDepth = mFinData.FinDepth;
                }

                // Fins sit between neighbouring tubes: NTubes - 1 gaps, each with NFins fins, and
                // both faces are counted.
                this.mSecondaryHTArea = 2.0 * this.mFinHeight * this.mFinDepth * (float)(NFins * (NTubes - 1));
                // The narrow tube sides count over the full length. The wide faces count only
                // where fins do not cover them.
                this.mAirHTArea = ((2.0 * height * Length + 2.0 * width * (Length - (float)NFins * FinThickness)) * (float)NTubes);
                // Face height runs from the first tube to the last: (NRows - 1) pitches plus one
                // tube height.
                this.mCoilFaceArea = Length * ((float)(NRows - 1) * VertTubeDist + height);
                double width2 = (float)(NCols - 1) * HorizTubeDist + width;
                this.mCoilVolume = this.mCoilFaceArea * width2;
                // Open area in one tube gap is the gap area minus the edges of the fins. There are
                // NRows - 1 such gaps.
                area = (VertTubeDist - height) * Length - (float)NFins * this.mFinHeight * FinThickness;
                this.mMinFreeFlowArea = ((float)(NRows - 1) * area);
            }
            // Finned surface to total surface ratio.

            this.mTotalHTArea = this.mAirHTArea + this.mSecondaryHTArea;

            // Inner wetted area of one tube: inner perimeter times length.
            double areaTotal = (2.0 * (h + w) * Length);
            // Ratio of total air-side area to total inside area, copied into every segment. For
            // example, 0.3 m² over 8 tubes of 0.0064 m² gives about 5.9.
            pitchRatio = this.mTotalHTArea / ((float)NTubes * areaTotal);

            for (j = 1; j <= NTubes; j++)            
            {
                for (i = 1; i <= NSegs; i++)
                {
                    Tubes[j].Segments[i].FinRatio = pitchRatio;
                }
            }
            // Face area in front of one segment of one row: a vertical pitch times the segment
            // length.
            ha = VertTubeDist * Length / (float)NSegs;

            double SumV = 0.0;
            double SumT = 0.0;
            double SumR = 0.0;
            double SumF = 0.0;

            // Only rows 1 to NRows of the air grid are averaged. These are the face cells, one per
            // row and segment.
            for (int f5 = 1; f5 <= NRows; f5++)
            {
                for (int nSeg = 1; nSeg <= NSegs; nSeg++)
                {
                    SumV += mVAir[f5, nSeg];
                    SumT += mTAir[f5, nSeg];
                    SumR += mRHAir[f5, nSeg];
                    // Each cell's velocity times its face area adds to the total volume flow
                    // through the coil.
                    SumF += ha * mVAir[f5, nSeg];
                }
            }

            // The cell count is an integer product. NRows or NSegs of zero makes these averages
            // NaN, because the sums are doubles.
            mAvgAirInletV = (double)SumV / (NRows * NSegs); // Avg Velocity; 
            this.mAvgAirInletTemperature = SumT / (double)(NRows * NSegs);
            this.mAvgAirInletRH = SumR / (double)(NRows * NSegs);
            this.mAirVolumeFlowRate = SumF; // Air Flux
            // Density is taken at the average inlet temperature and humidity, in the SIBase unit
            // system this time, not SIK.
            double rho = this.mDryAirProps.rho_TPRH(this.mAvgAirInletTemperature, 101325.0, this.mAvgAirInletRH, Units.UnitSystem.SIBase);
            // The standard volume flow scales the actual flow by the ratio of the computed density
            // to the fixed reference constant.
            this.mAirStdVolumeFlowRate = this.mAirVolumeFlowRate * rho / (1.19409);
            // Mass flow is volume flow times the density just computed.
            this.mAirInletMassFlowRate = this.mAirVolumeFlowRate * rho;
        }
        /// <summary>
        /// With at least one junction, checks that mJTA connects inlet, outlet and middle tubes
        /// consistently and throws on any mismatch. It then spreads flow directions from the inlet
        /// streams and assigns Row, Col and FlowType to every tube. It returns true on every path
        /// that does not throw.
        /// </summary>
        protected override bool ValidateJTA()
        {
            // New K Factor JTA Validation
            // expanded JTA validation to handle split junction.
            bool[] tubeCheck;
            int j;
            long sum, sum1, sum2;
            int k;

            // With no junctions the matrix checks and direction spreading are skipped, and only
            // the inlet directions and row and column numbering below are applied.
            if (NJunctions >= 1)
            {
                // Marks tubes already validated as an inlet or outlet tube, so the second scan
                // checks only the middle tubes.
                tubeCheck = new bool[NTubes + 1];
                for (j = 1; j <= NTubes; j++)
                    tubeCheck[j] = false;


                for (j = 1; j <= NTubes; j++)
                {
                    for (int i = 1; i <= NInletStreams; i++)
                    {
                        // mInletStreams is indexed from 0. An inlet tube must feed exactly one
                        // junction (exactly one -1 in its column of mJTA).
                        if (j == this.mInletStreams[i - 1].TubeNumber)
                        {
                            sum = 0;
                            for (k = 1; k <= NJunctions; k++)
                            {
                                if (this.mJTA[k, j] == -1)
                                    sum += 1;
                            }
                            if (sum != 1)
                                throw new ApplicationException("Invalid JTA");

                            tubeCheck[j] = true;
                        }
                    }
                    for (int i = 1; i <= NOutletStreams; i++)
                    {
                        // An outlet tube must be fed by exactly one junction (exactly one +1). A
                        // tube listed as both inlet and outlet must pass both checks.
                        if (j == this.mOutletStreams[i - 1].TubeNumber)
                        {
                            sum = 0;
                            for (k = 1; k <= NJunctions; k++)
                            {
                                if (this.mJTA[k, j] == 1)
                                    sum += 1;
                            }
                            if (sum != 1)
                                throw new ApplicationException("Invalid JTA. Outlet streams scan.");

                            tubeCheck[j] = true;
                        }
                    }
                }

                // Every tube that is neither an inlet nor an outlet must be fed by exactly one
                // junction and feed exactly one.
                for (j = 1; j <= NTubes; j++)
                {
                    if (!tubeCheck[j])
                    {
                        sum1 = 0;
                        sum2 = 0;
                        for (k = 1; k <= NJunctions; k++)
                        {
                            if (this.mJTA[k, j] == -1)
                                sum1 += 1;

                            if (this.mJTA[k, j] == 1)
                                sum2 += 1;
                        }

                        if (sum1 != 1 || sum2 != 1)
                            throw new ApplicationException("Invalid JTA. Second Scan");

                        tubeCheck[j] = true;
                    }
                }

                // Each junction needs at least one feeding and one receiving tube. More than one
                // on either side is allowed, which permits split and merge junctions.
                for (k = 1; k <= NJunctions; k++)
                {
                    sum1 = 0;
                    sum2 = 0;
                    for (j = 1; j <= NTubes; j++)
                    {
                        if (this.mJTA[k, j] == -1)
                            sum1 += 1;

                        if (this.mJTA[k, j] == 1)
                            sum2 += 1;
                    }
                    if (sum1 < 1 || sum2 < 1)
                        throw new ApplicationException("Invalid JTA");
                }
            }
            //End JTA Validation

            foreach (HXStream iStream in mHXData.InletStreams)
            {
                // Inlet tubes take their stream's direction. Every other tube gets its direction
                // from TrackTubeDirection.
                Tubes[iStream.TubeNumber].Direction = iStream.Direction;
            }

            // Needs the inlet directions set just above, since it spreads them through the
            // junctions.
            TrackTubeDirection();

            // Hardcode Assignment of Tube Row and Column - 
            // Akin to specifying all tubes connected to same macro channel as tubes of one
            // column - See JTA specified in ARI 210/240 for example.
            // (slightly wrong - tubes may be in diff columns or rows but connected) 
            // - do not really care to fix it since Micro code doesn't use this
            // information

            for (j = 1; j <= NTubes; j++)
            {
                // Tubes are numbered down each column, NRows per column. Both branches give the
                // same result for j up to NRows.
                if (j <= NRows)
                {
                    Tubes[j].Row = j;
                    Tubes[j].Col = 1;
                }

                else
                {
                    // For example, with NRows = 4, tube 6 gives Row = 1 + 5 % 4 = 2 and Col =
                    // floor(5 / 4) + 1 = 2.
                    Tubes[j].Row = 1 + (j - 1) % NRows;
                    Tubes[j].Col = (int) System.Math.Floor (1.0 * (j - 1) / (1.0 * NRows)) + 1;
                }
                // The flow type from the geometry is cast to MCFlowType and applied to every tube.
                Tubes[j].FlowType = (MCFlowType)this.mFTGeometryData.FlowType;
            }

            return true;
        }

        /// <summary>
        /// Repeats passes over all junctions, giving each fed tube the opposite of the direction of
        /// the tube feeding that junction. It stops once the absolute directions add up to NTubes,
        /// or throws after more than NTubes passes.
        /// </summary>
        protected void TrackTubeDirection()
        {
            int nj, i, sum;
            int direction = 0;
            if (NJunctions >= 1)
            {
                int scan = 0;
                while (true)
                {
                    scan += 1;
                    // One pass handles junctions in number order. A junction fed by a tube that is
                    // set later in the same pass is picked up on the next pass.
                    for (nj = 1; nj <= NJunctions; nj++)
                    {
                        for (i = 1; i <= NTubes; i++)
                        {
                            // If several tubes feed the junction, the highest-numbered one's
                            // direction is used. The variable is not reset between junctions.
                            if (this.mJTA[nj, i] == -1)
                                direction = (int)Tubes[i].Direction;
                        }
                        for (i = 1; i <= NTubes; i++)
                        {
                            if (mJTA[nj, i] == 1)
                                Tubes[i].Direction = (HXTubeDirection)(-direction);
                        }
                    }
                    sum = 0;
                    for (i = 1; i <= NTubes; i++)
                        sum += System.Math.Abs((int)Tubes[i].Direction);

                    // The loop ends once the absolute directions sum to at least NTubes, or once
                    // the pass count goes past NTubes.
                    if (sum >= NTubes || scan > NTubes)
                        break;
                }
                // Only the pass limit triggers this error, and it is checked after the loop ends.
                if (scan > NTubes)
                    throw new ApplicationException("Error tracking tube direction");
            }
        }
        /// <summary>
        /// Passes the air leaving each column into the tubes of the next column and returns a
        /// normalised measure of how much the inlet enthalpies changed. It relies on tubes being
        /// numbered column by column, as ValidateJTA sets them.
        /// </summary>
        protected double SuccessiveAirSide()
        {
            int j, i;
            double mi, mj, Hri, Hrj, hi, AirEnthalpy;
            int cj, ci;
            // The tubes in one full column. Tubes numbered up to it form the first column and keep
            // the inlet air set by InitializeAirSide.
            int MaxRow = GetMaximumRow();
            double eev;

            double EvolutionData = 0.0;
            TubeConfiguration TubeConfig = (TubeConfiguration)((HXTubeFinGeometryData)this.mFTGeometryData).Configuration;
            try
            {

                switch (TubeConfig)
                {
                    case TubeConfiguration.Inline:
                        for (j = 1; j <= this.NTubes; j++)
                        {
                            if (j > MaxRow)
                            {
                                for (i = 1; i <= this.NSegs; i++)
                                {
                                    // The tube in the same row one column upstream. For example,
                                    // with MaxRow = 4, the tube at row 3, column 3 takes from tube
                                    // 3 + 1 × 4 = 7.
                                    cj = (int)mTubes[j].Row + ((int)mTubes[j].Col - 2) * MaxRow;

                                    // Segment numbers run along each tube's own flow direction.
                                    // When the two tubes run opposite ways, segment i faces
                                    // upstream segment NSegs - i + 1; for example, with NSegs =
                                    // 10, segment 2 faces segment 9.
                                    if (((int)mTubes[j].Direction * (int)mTubes[cj].Direction) == 1)
                                    {
                                        // Each enthalpy change is added before the value is
                                        // overwritten. The sum drives the convergence measure
                                        // returned at the end.
                                        EvolutionData += System.Math.Abs(mTubes[j].Segments[i].hAirIn - mTubes[cj].Segments[i].hAirOut);
                                        mTubes[j].Segments[i].hAirIn = mTubes[cj].Segments[i].hAirOut;
                                        mTubes[j].Segments[i].HRAirIn = mTubes[cj].Segments[i].HRAirOut;
                                    }
                                    else
                                    {
                                        EvolutionData += System.Math.Abs(mTubes[j].Segments[i].hAirIn - mTubes[cj].Segments[this.NSegs - i + 1].hAirOut);
                                        mTubes[j].Segments[i].hAirIn = mTubes[cj].Segments[this.NSegs - i + 1].hAirOut;
                                        mTubes[j].Segments[i].HRAirIn = mTubes[cj].Segments[this.NSegs - i + 1].HRAirOut;
                                    }

                                }
                            }

                        }
                        break;
                    // Staggered tubes take air from two upstream neighbours, cj and ci. Both
                    // indices start from the same-row tube in the previous column, and one of them
                    // is shifted by one row depending on the column and the tube direction.
                    case TubeConfiguration.StaggeredConvergent:
                        for (j = 1; j <= this.NTubes; j++)
                        {
                            if (j > MaxRow)
                            {
                                for (i = 1; i <= this.NSegs; i++)
                                {
                                    if (mTubes[j].Col == 2)// for first column
                                    {
                                        if ((int)mTubes[j].Direction == 1)
                                        {
                                            ci = (int)mTubes[j].Row;
                                            cj = (int)mTubes[j].Row + ((int)mTubes[j].Col - 2) * MaxRow - 1;
                                            // In row 1 there is no row above, so cj falls back to
                                            // ci and both streams come from the same tube.
                                            cj = ((((int)mTubes[j].Row - 1) > 0) ? cj : ci);
                                        }
                                        else
                                        {
                                            cj = (int)mTubes[j].Row;
                                            ci = (int)mTubes[j].Row + ((int)mTubes[j].Col - 2) * MaxRow;
                                            ci = ((((int)mTubes[j].Row + 1) <= this.NRows) ? ci : cj);
                                        }
                                    }
                                    else if (mTubes[j].Col == this.NCols)
                                    {
                                        if ((int)mTubes[j].Direction == 1)
                                        {
                                            cj = (int)mTubes[j].Row + ((int)mTubes[j].Col - 2) * MaxRow;
                                            ci = (int)mTubes[j].Row + ((int)mTubes[j].Col - 2) * MaxRow - 1;
                                            ci = ((((int)mTubes[j].Row - 1) > 0) ? ci : cj);
                                        }
                                        else
                                        {
                                            ci = (int)mTubes[j].Row + ((int)mTubes[j].Col - 2) * MaxRow;
                                            cj = (int)mTubes[j].Row + ((int)mTubes[j].Col - 2) * MaxRow;
                                            cj = ((((int)mTubes[j].Row + 1) <= this.NRows) ? cj : ci);
                                        }
                                    }
                                    else if ((int)mTubes[j].Direction == 1)
                                    {
                                        cj = (int)mTubes[j].Row + ((int)mTubes[j].Col - 2) * MaxRow;
                                        ci = (int)mTubes[j].Row + ((int)mTubes[j].Col - 2) * MaxRow - 1;
                                        ci = ((((int)mTubes[j].Row - 1) > 0) ? ci : cj);
                                    }
                                    else
                                    {
                                        cj = (int)mTubes[j].Row + ((int)mTubes[j].Col - 2) * MaxRow;
                                        ci = (int)mTubes[j].Row + ((int)mTubes[j].Col - 2) * MaxRow;
                                        ci = ((((int)mTubes[j].Row + 1) <= this.NRows) ? ci : cj);
                                    }

                                    // The upstream segment index is reversed when the directions
                                    // differ, as in the inline case.
                                    if (((int)mTubes[j].Direction * (int)mTubes[cj].Direction) == 1)
                                    {
                                        mj = mTubes[cj].Segments[i].MassflowRateAir;
                                        Hrj = mTubes[cj].Segments[i].HRAirOut;
                                        AirEnthalpy = mTubes[cj].Segments[i].hAirOut;
                                    }
                                    else
                                    {
                                        mj = mTubes[cj].Segments[this.NSegs - i + 1].MassflowRateAir;
                                        Hrj = mTubes[cj].Segments[this.NSegs - i + 1].HRAirOut;
                                        AirEnthalpy = mTubes[cj].Segments[this.NSegs - i + 1].hAirOut;
                                    }
                                    if (((int)mTubes[j].Direction * (int)mTubes[ci].Direction) == 1)
                                    {
                                        mi = mTubes[ci].Segments[i].MassflowRateAir;
                                        Hri = mTubes[ci].Segments[i].HRAirOut;
                                        hi = mTubes[ci].Segments[i].hAirOut;
                                    }
                                    else
                                    {
                                        mi = mTubes[ci].Segments[this.NSegs - i + 1].MassflowRateAir;
                                        Hri = mTubes[ci].Segments[this.NSegs - i + 1].HRAirOut;
                                        hi = mTubes[ci].Segments[this.NSegs - i + 1].hAirOut;
                                    }
                                    // The new inlet enthalpy is the mass-weighted mix of the two
                                    // streams. For example, equal flows of 0.01 with 40000 and
                                    // 42000 give 41000. If both flows are zero, the double
                                    // division gives NaN.
                                    EvolutionData += System.Math.Abs(mTubes[j].Segments[i].hAirIn - (mj * AirEnthalpy + mi * hi) / (mj + mi));
                                    // The segment's air flow becomes the mean of the two upstream
                                    // flows, not their sum. Equal flows of 0.01 give 0.01.
                                    mTubes[j].Segments[i].MassflowRateAir = 0.5 * (mj + mi);
                                    mTubes[j].Segments[i].hAirIn = ((mj * AirEnthalpy + mi * hi) / (mj + mi));
                                    // Humidity ratio is mixed with the same mass weighting as
                                    // enthalpy.
                                    mTubes[j].Segments[i].HRAirIn = ((mj * Hrj + mi * Hri) / (mj + mi));
                                }
                            }
                        }
                        break;
                    // The divergent stagger uses the same mixing and direction handling, with its
                    // own choice of which neighbour gets the row shift and how the first and last
                    // rows fall back.
                    case TubeConfiguration.StaggeredDivergent:
                        for (j = 1; j <= this.NTubes; j++)
                        {
                            if (j > MaxRow)
                            {
                                for (i = 1; i <= this.NSegs; i++)
                                {
                                    if (mTubes[j].Col == 2)// for first column
                                    {
                                        if ((int)mTubes[j].Direction == 1)
                                        {
                                            cj = (int)mTubes[j].Row + ((int)mTubes[j].Col - 2) * MaxRow - 1;
                                            cj = ((((int)mTubes[j].Row - 1) > 0) ? cj : (int)mTubes[j].Row);
                                            ci = (int)mTubes[j].Row + ((int)mTubes[j].Col - 2) * MaxRow;
                                        }
                                        else
                                        {
                                            ci = (int)mTubes[j].Row + ((int)mTubes[j].Col - 2) * MaxRow;
                                            ci = ((((int)mTubes[j].Row + 1) <= this.NRows) ? ci : (int)mTubes[j].Row);
                                            cj = (int)mTubes[j].Row + ((int)mTubes[j].Col - 2) * MaxRow;
                                        }
                                    }
                                    else if (mTubes[j].Col == this.NCols)
                                    {
                                        if ((int)mTubes[j].Direction == 1)
                                        {
                                            ci = (int)mTubes[j].Row + ((int)mTubes[j].Col - 2) * MaxRow;
                                            ci = ((((int)mTubes[j].Row - 1) > 0) ? ci : (int)mTubes[j].Row);
                                            cj = (int)mTubes[j].Row + ((int)mTubes[j].Col - 2) * MaxRow;
                                        }
                                        else
                                        {
                                            cj = (int)mTubes[j].Row + ((int)mTubes[j].Col - 2) * MaxRow;
                                            cj = ((((int)mTubes[j].Row + 1) <= this.NRows) ? cj : (int)mTubes[j].Row);
                                            ci = (int)mTubes[j].Row + ((int)mTubes[j].Col - 2) * MaxRow;
                                        }
                                    }
                                    else if ((int)mTubes[j].Direction == 1)
                                    {
                                        ci = (int)mTubes[j].Row + ((int)mTubes[j].Col - 2) * MaxRow;
                                        ci = ((((int)mTubes[j].Row - 1) > 0) ? ci : (int)mTubes[j].Row);
                                        cj = (int)mTubes[j].Row + ((int)mTubes[j].Col - 2) * MaxRow;
                                    }
                                    else
                                    {
                                        cj = (int)mTubes[j].Row + ((int)mTubes[j].Col - 2) * MaxRow;
                                        cj = ((((int)mTubes[j].Row + 1) <= this.NRows) ? cj : (int)mTubes[j].Row);
                                        ci = (int)mTubes[j].Row + ((int)mTubes[j].Col - 2) * MaxRow;
                                    }

                                    if (((int)mTubes[j].Direction * (int)mTubes[cj].Direction) == 1)
                                    {
                                        mj = mTubes[cj].Segments[i].MassflowRateAir;
                                        Hrj = mTubes[cj].Segments[i].HRAirOut;
                                        AirEnthalpy = mTubes[cj].Segments[i].hAirOut;
                                    }
                                    else
                                    {
                                        mj = mTubes[cj].Segments[this.NSegs - i + 1].MassflowRateAir;
                                        Hrj = mTubes[cj].Segments[this.NSegs - i + 1].HRAirOut;
                                        AirEnthalpy = mTubes[cj].Segments[this.NSegs - i + 1].hAirOut;
                                    }
                                    if (((int)mTubes[j].Direction * (int)mTubes[ci].Direction) == 1)
                                    {
                                        mi = mTubes[ci].Segments[i].MassflowRateAir;
                                        Hri = mTubes[ci].Segments[i].HRAirOut;
                                        hi = mTubes[ci].Segments[i].hAirOut;
                                    }
                                    else
                                    {
                                        mi = mTubes[ci].Segments[this.NSegs - i + 1].MassflowRateAir;
                                        Hri = mTubes[ci].Segments[this.NSegs - i + 1].HRAirOut;
                                        hi = mTubes[ci].Segments[this.NSegs - i + 1].hAirOut;
                                    }
                                    EvolutionData += System.Math.Abs(mTubes[j].Segments[i].hAirIn - (mj * AirEnthalpy + mi * hi) / (mj + mi));
                                    mTubes[j].Segments[i].MassflowRateAir = 0.5 * (mj + mi);
                                    mTubes[j].Segments[i].hAirIn = ((mj * AirEnthalpy + mi * hi) / (mj + mi));
                                    mTubes[j].Segments[i].HRAirIn = ((mj * Hrj + mi * Hri) / (mj + mi));
                                }
                            }
                        }
                        break;
                }
                // Normalised by the inlet enthalpy of tube 1, segment 1. A zero value there makes
                // the result infinite or NaN.
                eev = mTubes[1].Segments[1].hAirIn;

                // The result is the average relative change per segment. For example, a total of
                // 3200 with eev = 40000 over 80 segments gives 0.001.
                EvolutionData /= eev * (float)(Tubes.Count * this.NSegs);
            }
            catch (Exception x)
            {
                throw x;
            }
            return EvolutionData;
        }

        /// <summary>
        /// Turns the coil-face inlet grid into air enthalpy, humidity ratio and mass flow per row
        /// and segment. It then seeds every segment of every tube with those values, mapping
        /// position along the coil to each tube's own segment order and blending neighbouring rows
        /// for staggered layouts. Row, Col and Direction must already be set by ValidateJTA.
        /// </summary>
        protected override void InitializeAirSide()
        {
            int z, x, h;
            double[] AirT = new double[3];
            double HRRow, airEntRow, rho;
            double AirMassPrime1, AirMassPrime2, HR1, HR2, enthalpy1, enthalpy2, velocity1, velocity2;
            double[,] AirMassFlowIn = new double[this.NRows + 1, this.NSegs + 1];
            double[,] HRAirIn = new double[this.NRows + 1, this.NSegs + 1];
            double[,] haIn = new double[this.NRows + 1, this.NSegs + 1];
            double TubeLength = ((HXTubeFinGeometryData)this.mFTGeometryData).TubeLength;
            TubeConfiguration TubeConfig =(TubeConfiguration)((HXTubeFinGeometryData)this.mFTGeometryData).Configuration;
           
            double AirPressure = this.mHXData.AirSideData.Pressure;
            for (z = 1; z <= NTubes; z++)            
            {
                for (x = 1; x <= NSegs; x++)
                {
                    // Every segment of every tube starts at the single air-side pressure from the
                    // inputs.
                    Tubes[z].Segments[x].PAirIn = AirPressure;//Adding in attributes
                }
            } 

            for (z = 1; z <= NRows; z++)
            {
                for (x = 1; x <= NSegs; x++)
                {
                    // The stored temperature is turned into the form the dry-air calls take by
                    // subtracting 273.15, matching CalculateAirHTCDP.
                    AirT[0] = (double)(this.mTAir[z, x]) - 273.15;
                    AirT[1] = 101.325;
                    AirT[2] = (double)(this.mRHAir[z, x]);                   

                    // Humidity ratio comes first, because the enthalpy call needs it along with
                    // temperature.
                    HRRow = this.mDryAirProps.W_TPRH(AirT[0], AirT[1], AirT[2], Units.UnitSystem.SIK);
                    airEntRow = this.mDryAirProps.h_TW(AirT[0], HRRow, Units.UnitSystem.SIK);
                    rho = mDryAirProps.rho_TPRH(AirT[0], AirT[1], AirT[2], Units.UnitSystem.SIK);
                    HRAirIn[z, x] = HRRow;
                    // Enthalpy is scaled by 1000, the same factor applied to specific heat in
                    // CalculateAirHTCDP.
                    haIn[z, x] = airEntRow * 1000.0;
                    // Dry-air mass flow through one segment's share of one row. For example, W =
                    // 0.01, V = 2, rho = 1.2, L = 0.5, pitch 0.01 and 10 segments give 0.99 × 2 ×
                    // 1.2 × 0.5 × 0.01 / 10 = 0.001188.
                    AirMassFlowIn[z, x] = (1.0 - HRRow) * this.mVAir[z, x] * rho * TubeLength * this.mTubeVerticalSpacing / (float)(this.NSegs);
                }
            }
 
            switch (TubeConfig)
            {
                case TubeConfiguration.Inline:
                    for (z = 1; z <= this.NTubes; z++)
                    {
                        for (x = 1; x <= this.NSegs; x++)
                        {
                            // x is the position along the coil. h turns it into the tube's own
                            // segment number, counted in its flow direction; for example, with
                            // NSegs = 10 and direction not 1, position 2 maps to segment 9.
                            h = (int)Tubes[z].Direction == 1 ? x : (this.NSegs - x + 1);
                            // Inline tubes take their own row's inlet values unchanged, in every
                            // column. SuccessiveAirSide later replaces the enthalpy and humidity
                            // for tubes past the first column.
                            Tubes[z].Segments[h].MassflowRateAir = AirMassFlowIn[Tubes[z].Row, x];
                            Tubes[z].Segments[h].HRAirIn = HRAirIn[Tubes[z].Row, x];
                            Tubes[z].Segments[h].hAirIn = haIn[Tubes[z].Row, x];
                            Tubes[z].Segments[h].VAir = this.mVAir[Tubes[z].Row, x];
                        }
                    }
                    break;
                case TubeConfiguration.StaggeredConvergent:
                    for (z = 1; z <= this.NTubes; z++)
                    {
                        for (x = 1; x <= this.NSegs; x++)
                        {
                            // Even columns in the convergent stagger sit between their own row and
                            // the row below, so they blend the two. The bottom row has no row
                            // below and uses its own row twice.
                            if ((int)Tubes[z].Col % 2 == 0)
                            {
                                if ((int)Tubes[z].Row < this.NRows)
                                {
                                    AirMassPrime1 = AirMassFlowIn[Tubes[z].Row + 1, x];
                                    AirMassPrime2 = AirMassFlowIn[Tubes[z].Row, x];
                                    HR1 = HRAirIn[Tubes[z].Row + 1, x];
                                    HR2 = HRAirIn[Tubes[z].Row, x];
                                    enthalpy1 = haIn[Tubes[z].Row + 1, x];
                                    enthalpy2 = haIn[Tubes[z].Row, x];
                                    velocity1 = this.mVAir[Tubes[z].Row + 1, x];
                                    velocity2 = this.mVAir[Tubes[z].Row, x];
                                }
                                else
                                {
                                    AirMassPrime1 = AirMassFlowIn[Tubes[z].Row, x];
                                    AirMassPrime2 = AirMassFlowIn[Tubes[z].Row, x];
                                    HR1 = HRAirIn[Tubes[z].Row, x];
                                    HR2 = HRAirIn[Tubes[z].Row, x];
                                    enthalpy1 = haIn[Tubes[z].Row, x];
                                    enthalpy2 = haIn[Tubes[z].Row, x];
                                    velocity1 = this.mVAir[Tubes[z].Row, x];
                                    velocity2 = this.mVAir[Tubes[z].Row, x];
                                }
                            }
                            else
                            {
                                AirMassPrime1 = AirMassFlowIn[Tubes[z].Row, x];
                                AirMassPrime2 = AirMassFlowIn[Tubes[z].Row, x];
                                HR1 = HRAirIn[Tubes[z].Row, x];
                                HR2 = HRAirIn[Tubes[z].Row, x];
                                enthalpy1 = haIn[Tubes[z].Row, x];
                                enthalpy2 = haIn[Tubes[z].Row, x];
                                velocity1 = this.mVAir[Tubes[z].Row, x];
                                velocity2 = this.mVAir[Tubes[z].Row, x];
                            }
                            h = (int)Tubes[z].Direction == 1 ? x : (this.NSegs - x + 1);
                            // Mass flow and velocity take the plain mean of the two rows. Humidity
                            // and enthalpy are weighted by mass flow. When both flows are zero,
                            // the weighted values become NaN.
                            Tubes[z].Segments[h].MassflowRateAir = 0.5 * (AirMassPrime1 + AirMassPrime2);
                            Tubes[z].Segments[h].HRAirIn = (AirMassPrime1 * HR1 + AirMassPrime2 * HR2) / (AirMassPrime1 + AirMassPrime2);
                            Tubes[z].Segments[h].hAirIn = (AirMassPrime1 * enthalpy1 + AirMassPrime2 * enthalpy2) / (AirMassPrime1 + AirMassPrime2);
                            Tubes[z].Segments[h].VAir = 0.5 * (velocity1 + velocity2);
                        }
                    }
                    break;
                case TubeConfiguration.StaggeredDivergent:
                    for (z = 1; z <= this.NTubes; z++)
                    {
                        for (x = 1; x <= this.NSegs; x++)
                        {
                            if ((int)Tubes[z].Col % 2 == 0)
                            {
                                // The divergent stagger blends with the row above instead. Row 1
                                // has none and uses its own row twice.
                                if ((int)Tubes[z].Row > 1)
                                {
                                    AirMassPrime1 = AirMassFlowIn[Tubes[z].Row - 1, x];
                                    AirMassPrime2 = AirMassFlowIn[Tubes[z].Row, x];
                                    HR1 = HRAirIn[Tubes[z].Row - 1, x];
                                    HR2 = HRAirIn[Tubes[z].Row, x];
                                    enthalpy1 = haIn[Tubes[z].Row - 1, x];
                                    enthalpy2 = haIn[Tubes[z].Row, x];
                                    velocity1 = this.mVAir[Tubes[z].Row - 1, x];
                                    velocity2 = this.mVAir[Tubes[z].Row, x];
                                }
                                else
                                {
                                    AirMassPrime1 = AirMassFlowIn[Tubes[z].Row, x];
                                    AirMassPrime2 = AirMassFlowIn[Tubes[z].Row, x];
                                    HR1 = HRAirIn[Tubes[z].Row, x];
                                    HR2 = HRAirIn[Tubes[z].Row, x];
                                    enthalpy1 = haIn[Tubes[z].Row, x];
                                    enthalpy2 = haIn[Tubes[z].Row, x];
                                    velocity1 = this.mVAir[Tubes[z].Row, x];
                                    velocity2 = this.mVAir[Tubes[z].Row, x];

                                }
                            }
                            else
                            {
                                AirMassPrime1 = AirMassFlowIn[Tubes[z].Row, x];
                                AirMassPrime2 = AirMassFlowIn[Tubes[z].Row, x];
                                HR1 = HRAirIn[Tubes[z].Row, x];
                                HR2 = HRAirIn[Tubes[z].Row, x];
                                enthalpy1 = haIn[Tubes[z].Row, x];
                                enthalpy2 = haIn[Tubes[z].Row, x];
                                velocity1 = this.mVAir[Tubes[z].Row, x];
                                velocity2 = this.mVAir[Tubes[z].Row, x];
                            }
                            h = (int)Tubes[z].Direction == 1 ? x : (this.NSegs - x + 1);
                            Tubes[z].Segments[h].MassflowRateAir = 0.5 * (AirMassPrime1 + AirMassPrime2);
                            Tubes[z].Segments[h].HRAirIn = (AirMassPrime1 * HR1 + AirMassPrime2 * HR2) / (AirMassPrime1 + AirMassPrime2);
                            Tubes[z].Segments[h].hAirIn = (AirMassPrime1 * enthalpy1 + AirMassPrime2 * enthalpy2) / (AirMassPrime1 + AirMassPrime2);
                            Tubes[z].Segments[h].VAir = 0.5 * (velocity1 + velocity2);
                        }
                    }
                    break;
            }
 
        }
        /// <summary>
        /// Given the header data and a reference to a heat exchanger correlation object
        /// calculates the total refrigerant pressure drop from one end of a header to the
        /// other
        /// </summary>
        protected virtual double CalculateHeaderDP(int[] inHeaderData,
            MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs HeaderDPInputs)
        {
            // A HeaderID of zero means there is no header, so no pressure drop is added.
            if (HeaderDPInputs.HeaderID == 0)
            {
                return 0.0;
            }

            // Header data slots are: tubes upstream, tubes downstream, and then the segment counts
            // on each side, read by CalculateIntermediateHeaderDP.
            int NTubesUp = inHeaderData[0];

 	        int NTubesDown = inHeaderData[1];
 	
	        int MidUpstreamTube;
            int MidDownstreamTube;
            // Integer division gives the middle tube. For example, 5 tubes give 3 and 4 tubes give
            // 2. The routines below step pressure only over part of each header, split at this
            // tube.
            MidUpstreamTube = ((NTubesUp + 1) / 2);
            MidDownstreamTube = ((NTubesDown + 1) / 2);

            double InletPressure = HeaderDPInputs.Pressure;
            double Pressure = InletPressure;

            // The header's own diameter is written into TubeID so the header correlations use it.
            // CalculateContractionDP later overwrites TubeID on the same object.
            HeaderDPInputs.TubeID = HeaderDPInputs.HeaderID;
            // Each step along the header covers one vertical tube pitch.
            HeaderDPInputs.SegmentLength = ((HXTubeFinGeometryData)this.mFTGeometryData).TubeVerticalSpacing;

            // A header with no tubes feeding it is an inlet header, one that feeds no tubes is an
            // outlet header, and one with tubes on both sides is a turning header.
            if (NTubesUp == 0)
            {
                Pressure -= CalculateInletHeaderDP(inHeaderData, HeaderDPInputs, 
                    MidDownstreamTube, NTubesDown);

            }
            else if (NTubesDown == 0)
            {
                Pressure -= CalculateOutletHeaderDP(inHeaderData, HeaderDPInputs,
                    MidUpstreamTube, NTubesUp);
            }
            else
            {
                Pressure -= CalculateIntermediateHeaderDP(inHeaderData, HeaderDPInputs,
                    MidUpstreamTube, MidDownstreamTube, NTubesUp, NTubesDown);
            }
 	
            double dpHeader;
 	
            // The branch results are already drops from the same starting pressure, so this
            // returns that drop unchanged.
            dpHeader = InletPressure - Pressure;
 	
            return dpHeader;
        }

        /// <summary>
        /// Models flow entering a header and leaving through the downstream tubes. It starts with
        /// the full flow and removes one tube's share per step up to the middle tube, then adds the
        /// contraction loss into the tubes. It returns the total drop from the starting Pressure
        /// field, and leaves MassFlowRate and Pressure on the inputs changed.
        /// </summary>
        private double CalculateInletHeaderDP(int[] inHeaderData, 
            MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs HeaderDPInputs, 
            int MidDownstreamTube, int Ndown)
        {
            double h;
            double Temperature = 0.0; double density = 0.0;
            double HI = 0.0;
            double tempPres;
            double q;
            double dpout;
            double mHeaderPressure = HeaderDPInputs.Pressure;
            double massflow;

            massflow = HeaderDPInputs.MassFlowRate;
            // Flow is split evenly across the downstream tubes. For example, 0.05 over 5 tubes
            // gives 0.01 each.
            q = HeaderDPInputs.MassFlowRate / Ndown;


            tempPres = HeaderDPInputs.Pressure;
            h = HeaderDPInputs.Enthalpy;
            // For that example the middle tube is 3, so three steps run with header flows of 0.05,
            // 0.04 and 0.03.
            for (int j = 0; j < MidDownstreamTube; j++)
            {
                HeaderDPInputs.MassFlowRate = massflow;
                // Properties are looked up at the pressure reached so far. Enthalpy stays at the
                // header inlet value over every step.
                HeaderDPInputs.Pressure = tempPres;

                // Glycol is treated as liquid: setting HI to -1 forces the liquid branch, and
                // temperature is read from the inputs instead of a flash.
                if (BRITERIOProps.IsGlycol(this.mTubeFluid))
                {
                    HI = -1.0;
                    Temperature = HeaderDPInputs.Temperature;
                }
                else
                {
                    // The flash returns temperature, density and quality through the ref
                    // arguments. Quality then chooses the correlation below.
                    mBriterioProps.PhFlash(tempPres, h, ref Temperature, ref density, ref HI, this.mTubeFluid);
                }

                if (HI <= 0.0)
                {
                    if (BRITERIOProps.IsGlycol(this.mTubeFluid))
                    {
                        double hCPH = 0.0;
                        double dCPD = 0.0;
                        double VCPV = 0.0;
                        double uCPU = 0.0;

                        // Glycol density and viscosity come from the glycol property routine and
                        // are used for both the mixture and liquid fields.
                        GlycolProperties.GetGlycolProperties(Temperature, tempPres, ref HI, ref dCPD, ref VCPV,
                            ref uCPU, ref hCPH);
                        
                        HeaderDPInputs.Density = dCPD;
                        HeaderDPInputs.LiquidDensity = HeaderDPInputs.Density;
                        HeaderDPInputs.Viscosity = VCPV;
                        HeaderDPInputs.LiquidViscosity = HeaderDPInputs.Viscosity;

                    }
                    else
                    {
                        HeaderDPInputs.Density = mBriterioProps.rhoPh(tempPres, h, this.mTubeFluid);
                        HeaderDPInputs.LiquidDensity = HeaderDPInputs.Density;
                        HeaderDPInputs.Viscosity = mBriterioProps.muPT(tempPres, Temperature, this.mTubeFluid);
                        HeaderDPInputs.LiquidViscosity = HeaderDPInputs.Viscosity;
                    }
                    // Liquid, or quality at or below zero, uses the single-phase liquid
                    // correlation.
                    tempPres -= this.mCorrelations.GetRLHeaderDP(HeaderDPInputs);
                }
                else if (HI >= 1.0)
                {
                    HeaderDPInputs.Density = mBriterioProps.rhoPh(tempPres, h, this.mTubeFluid);
                    HeaderDPInputs.VaporDensity = HeaderDPInputs.Density;
                    HeaderDPInputs.Viscosity = mBriterioProps.muPT(tempPres, Temperature, this.mTubeFluid);
                    HeaderDPInputs.VaporViscosity = HeaderDPInputs.Viscosity;
                    // Quality at or above one uses the vapour correlation with vapour density and
                    // viscosity.
                    tempPres -= this.mCorrelations.GetRVHeaderDP(HeaderDPInputs);
                }
                else
                {
                    // Two-phase steps use saturated liquid and vapour properties at the current
                    // pressure and the flash quality.
                    HeaderDPInputs.Quality = HI;
                    HeaderDPInputs.LiquidDensity = mBriterioProps.rhofP(tempPres, this.mTubeFluid);
                    HeaderDPInputs.VaporDensity = mBriterioProps.rhogP(tempPres, this.mTubeFluid);
                    HeaderDPInputs.LiquidViscosity = mBriterioProps.mufP(tempPres, this.mTubeFluid);
                    HeaderDPInputs.VaporViscosity = mBriterioProps.mugP(tempPres, this.mTubeFluid);
                    HeaderDPInputs.SurfaceTension = mBriterioProps.SigmaTrho(Temperature, HeaderDPInputs.LiquidDensity, this.mTubeFluid);

                    tempPres -= this.mCorrelations.GetRTPHeaderDP(HeaderDPInputs);
                }
                // One tube's share leaves the header after each step.
                massflow -= q;
            }

            // The contraction loss into the tubes is evaluated at the pressure reached at the
            // middle tube.
            HeaderDPInputs.Pressure = tempPres;
            tempPres -= CalculateContractionDP(inHeaderData, HeaderDPInputs,
                Ndown, q);

            // The drop is measured from the Pressure value on entry, so it includes both the
            // header steps and the contraction.
            dpout = mHeaderPressure - tempPres;

 	        return dpout;
        }

        /// <summary>
        /// Models flow gathering in a header from Nup tubes. Flow builds up by one tube's share per
        /// tube, and pressure is stepped only from the middle tube to the last. It returns the drop
        /// from the starting Pressure field and leaves MassFlowRate and Pressure on the inputs
        /// changed.
        /// </summary>
        private double CalculateOutletHeaderDP(int[] inHeaderData, 
            MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs HeaderDPInputs,
            int MidUpstreamTube, int Nup)
        {
            double h;
            double Temperature;
            double HI;
            double tempPres;
            double dpout;
            double mHeaderPressure = HeaderDPInputs.Pressure;
            double massflow;
            double q;
            tempPres = HeaderDPInputs.Pressure;
            h = HeaderDPInputs.Enthalpy;

            massflow = 0.0;
            // Each upstream tube adds an equal share of the header flow.
            q = HeaderDPInputs.MassFlowRate / Nup;

            for (int j = 1; j <= Nup; j++)
            {
                massflow += q;

                // Tubes before the middle add flow but no pressure drop. For example, with Nup = 5
                // and 0.05 in total, steps run at j = 3, 4 and 5 with flows of 0.03, 0.04 and
                // 0.05.
                if (j >= MidUpstreamTube)
                {
                    HeaderDPInputs.MassFlowRate = massflow;
                    HeaderDPInputs.Pressure = tempPres;

                    if (BRITERIOProps.IsGlycol(this.mTubeFluid))
                    {
                        HI = -1.0;
                        Temperature = HeaderDPInputs.Temperature;
                    }
                    else
                    {
                        // Quality and temperature are taken from two separate pressure-enthalpy
                        // calls, not from the single flash used in the inlet routine.
                        HI = mBriterioProps.xPh(tempPres, h, this.mTubeFluid);
                        Temperature = mBriterioProps.TPh(tempPres, h, this.mTubeFluid);
                    }

                    if (HI <= 0.0)
                    {
                        if (BRITERIOProps.IsGlycol(this.mTubeFluid))
                        {
                            double hCPH = 0.0;
                            double dCPD = 0.0;
                            double VCPV = 0.0;
                            double uCPU = 0.0;

                            GlycolProperties.GetGlycolProperties(Temperature, tempPres, ref HI, ref dCPD, ref VCPV,
                                ref uCPU, ref hCPH);

                            HeaderDPInputs.Density = dCPD;
                            HeaderDPInputs.LiquidDensity = HeaderDPInputs.Density;
                            HeaderDPInputs.Viscosity = VCPV;
                            HeaderDPInputs.LiquidViscosity = HeaderDPInputs.Viscosity;

                        }
                        else
                        {
                            HeaderDPInputs.Density = mBriterioProps.rhoPh(tempPres, h, this.mTubeFluid);
                            HeaderDPInputs.LiquidDensity = HeaderDPInputs.Density;
                            HeaderDPInputs.Viscosity = mBriterioProps.muPT(tempPres, Temperature, this.mTubeFluid);
                            HeaderDPInputs.LiquidViscosity = HeaderDPInputs.Viscosity;
                        }

                        // With glycol, HI was set to -1, so this liquid branch is always the one
                        // taken for it.
                        tempPres -= this.mCorrelations.GetRLHeaderDP(HeaderDPInputs);
                    }
                    else if (HI >= 1.0)
                    {
                        HeaderDPInputs.Density = mBriterioProps.rhoPh(tempPres, h, this.mTubeFluid);
                        HeaderDPInputs.VaporDensity = HeaderDPInputs.Density;
                        HeaderDPInputs.Viscosity = mBriterioProps.muPT(tempPres, Temperature, this.mTubeFluid);
                        HeaderDPInputs.VaporViscosity = HeaderDPInputs.Viscosity;
                        tempPres -= this.mCorrelations.GetRVHeaderDP(HeaderDPInputs);
                    }
                    else
                    {
                        HeaderDPInputs.Quality = HI;
                        HeaderDPInputs.LiquidDensity = mBriterioProps.rhofP(tempPres, this.mTubeFluid);
                        HeaderDPInputs.VaporDensity = mBriterioProps.rhogP(tempPres, this.mTubeFluid);
                        HeaderDPInputs.LiquidViscosity = mBriterioProps.mufP(tempPres, this.mTubeFluid);
                        HeaderDPInputs.VaporViscosity = mBriterioProps.mugP(tempPres, this.mTubeFluid);
                        HeaderDPInputs.SurfaceTension = mBriterioProps.SigmaTrho(Temperature, HeaderDPInputs.LiquidDensity, this.mTubeFluid);


                        tempPres -= this.mCorrelations.GetRTPHeaderDP(HeaderDPInputs);
                    }
                }
            }
            // The last step's flow equals the full header flow, so a following inlet calculation
            // starts again from the total.
            dpout = mHeaderPressure - tempPres;
            return dpout;
	    }

        /// <summary>
        /// A turning header: the upstream tubes empty into it as in an outlet header, an extra step
        /// is added when the two sides have different segment counts, and the flow then leaves into
        /// the downstream tubes as in an inlet header. The three drops are added together.
        /// </summary>
        private double CalculateIntermediateHeaderDP(int[] inHeaderData, 
            MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs HeaderDPInputs, 
            int MidUpstreamTube, int MidDownStreamTube,
            int Nup, int Ndown)
        {

            double h;
 	        double Temperature;
 	        double HI;
            double tempPres;
 	        double dpout;
            double mHeaderPressure = HeaderDPInputs.Pressure;

            tempPres = HeaderDPInputs.Pressure;
	        h = HeaderDPInputs.Enthalpy;
            // CalculateOutletHeaderDP changes HeaderDPInputs.Pressure, and CalculateInletHeaderDP
            // measures its drop from that field, so the order of these calls matters.
            tempPres -= CalculateOutletHeaderDP(inHeaderData, HeaderDPInputs, 
                MidUpstreamTube, Nup);

            int NSegUp = inHeaderData[2];
            int NSegDown = inHeaderData[3];

            // The extra step runs only when the two sides have different segment counts. It uses
            // the flow left on the inputs by the outlet part.
            if (NSegUp != NSegDown)
            {
                //pressure drop computations
                //need refrigerant enthalpy over this section

                HeaderDPInputs.SegmentLength = ((HXTubeFinGeometryData)this.mFTGeometryData).TubeVerticalSpacing;
                // The extra step is evaluated at the pressure reached after the upstream part.
                HeaderDPInputs.Pressure = tempPres;

                if (BRITERIOProps.IsGlycol(this.mTubeFluid))
                {
                    HI = -1.0;
                    Temperature = HeaderDPInputs.Temperature;
                }
                else
                {
                    HI = mBriterioProps.xPh(tempPres, h, this.mTubeFluid);
                    Temperature = mBriterioProps.TPh(tempPres, h, this.mTubeFluid);
                }

                if (HI <= 0.0)
                {
                    if (BRITERIOProps.IsGlycol(this.mTubeFluid))
                    {
                        double hCPH = 0.0;
                        double dCPD = 0.0;
                        double VCPV = 0.0;
                        double uCPU = 0.0;

                        GlycolProperties.GetGlycolProperties(Temperature, tempPres, ref HI, ref dCPD, ref VCPV,
                            ref uCPU, ref hCPH);

                        HeaderDPInputs.Density = dCPD;
                        HeaderDPInputs.LiquidDensity = HeaderDPInputs.Density;
                        HeaderDPInputs.Viscosity = VCPV;
                        HeaderDPInputs.LiquidViscosity = HeaderDPInputs.Viscosity;

                    }
                    else
                    {
                        HeaderDPInputs.Density = mBriterioProps.rhoPh(tempPres, h, this.mTubeFluid);
                        HeaderDPInputs.LiquidDensity = HeaderDPInputs.Density;
                        HeaderDPInputs.Viscosity = mBriterioProps.muPT(tempPres, Temperature, this.mTubeFluid);
                        HeaderDPInputs.LiquidViscosity = HeaderDPInputs.Viscosity;
                    }

                    tempPres -= this.mCorrelations.GetRLHeaderDP(HeaderDPInputs);
                }
                else if (HI >= 1.0)
                {
                    HeaderDPInputs.Density = mBriterioProps.rhoPh(tempPres, h, this.mTubeFluid);
                    HeaderDPInputs.VaporDensity = HeaderDPInputs.Density;
                    HeaderDPInputs.Viscosity = mBriterioProps.muPT(tempPres, Temperature, this.mTubeFluid);
                    HeaderDPInputs.VaporViscosity = HeaderDPInputs.Viscosity;
                    tempPres -= this.mCorrelations.GetRVHeaderDP(HeaderDPInputs);
                }
                else
                {
                    HeaderDPInputs.Quality = HI;
                    HeaderDPInputs.LiquidDensity = mBriterioProps.rhofP(tempPres, this.mTubeFluid);
                    HeaderDPInputs.VaporDensity = mBriterioProps.rhogP(tempPres, this.mTubeFluid);
                    HeaderDPInputs.LiquidViscosity = mBriterioProps.mufP(tempPres, this.mTubeFluid);
                    HeaderDPInputs.VaporViscosity = mBriterioProps.mugP(tempPres, this.mTubeFluid);
                    HeaderDPInputs.SurfaceTension = mBriterioProps.SigmaTrho(Temperature, HeaderDPInputs.LiquidDensity, this.mTubeFluid);

                    
                    // Two-phase turning section, using saturated properties at the current
                    // pressure.
                    tempPres -= this.mCorrelations.GetRTPHeaderDP(HeaderDPInputs);
                }

            }

            //re-do first condition for downstream
            HeaderDPInputs.SegmentLength = ((HXTubeFinGeometryData)this.mFTGeometryData).TubeVerticalSpacing;

            // Adds the downstream part, including its contraction into the tubes.
            tempPres -= CalculateInletHeaderDP(inHeaderData, HeaderDPInputs,
                MidDownStreamTube, Ndown);

            dpout = mHeaderPressure - tempPres;
            return dpout;
 	    }

        /// <summary>
        /// Calculates the pressure drop at the end of a reversing header
        /// </summary>
        protected virtual double CalculateContractionDP(int[] inHeaderData,
            MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs HeaderDPInputs)
        {
            // Overload that splits the current MassFlowRate evenly over the downstream tubes. For
            // example, 0.04 over 4 tubes gives 0.01 per tube.
            int NTubesDown = inHeaderData[1];
            double massflow;
            massflow = HeaderDPInputs.MassFlowRate;
            double massflowpertube = massflow / NTubesDown;
            return CalculateContractionDP(inHeaderData, HeaderDPInputs,
                NTubesDown, massflowpertube);
        }

        private double CalculateContractionDP(int[] inHeaderData,
            MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs HeaderDPInputs,
            int Ndown, double mdotpertube)
        {
            double h;
            double Temperature;
            double HI;
            double tempPres;
            double dpconot;
            double Pressure = HeaderDPInputs.Pressure;

            // No header means no contraction loss, and HeaderDPInputs is left unchanged.
            if (HeaderDPInputs.HeaderID == 0)
            {
                return 0.0;
            }

            double ldiam2 = ((HXTubeFinGeometryData)this.mFTGeometryData).TubeInnerWidth;
            double Width = ((HXTubeFinGeometryData)this.mFTGeometryData).TubeInnerHeight;

            double Equivalentdiameter;

            // Hydraulic diameter of a rectangular channel, 2ab / (a + b). For example, 1.5 mm by
            // 1.0 mm gives 1.2 mm.
            Equivalentdiameter = 2 * ldiam2 * Width / (ldiam2 + Width);

            tempPres = HeaderDPInputs.Pressure;
            h = HeaderDPInputs.Enthalpy;

            // TubeID and MassFlowRate on the shared inputs are overwritten with per-tube values. A
            // caller that reuses the object sees these values afterwards.
            HeaderDPInputs.TubeID = Equivalentdiameter;
            HeaderDPInputs.MassFlowRate = mdotpertube;

            if (BRITERIOProps.IsGlycol(this.mTubeFluid))
            {
                HI = -1.0;
                Temperature = HeaderDPInputs.Temperature;
            }
            else
            {
                HI = mBriterioProps.xPh(tempPres, h, this.mTubeFluid);
                Temperature = mBriterioProps.TPh(tempPres, h, this.mTubeFluid);
            }

            // Liquid contraction sets only density fields, not viscosity. Glycol takes its density
            // from the glycol routine.
            if (HI <= 0.0)
            {
                if (BRITERIOProps.IsGlycol(this.mTubeFluid))
                {
                    double hCPH = 0.0;
                    double dCPD = 0.0;
                    double VCPV = 0.0;
                    double uCPU = 0.0;

                    GlycolProperties.GetGlycolProperties(Temperature, tempPres, ref HI, ref dCPD, ref VCPV,
                        ref uCPU, ref hCPH);

                    HeaderDPInputs.LiquidDensity = dCPD;
                    HeaderDPInputs.Density = HeaderDPInputs.LiquidDensity;
                }
                else
                {
                    HeaderDPInputs.LiquidDensity = mBriterioProps.rhoPh(tempPres, h, this.mTubeFluid);
                    HeaderDPInputs.Density = HeaderDPInputs.LiquidDensity;
                }
                tempPres -= this.mCorrelations.GetRLHeaderContractionDP(HeaderDPInputs);
            }
            else if (HI >= 1.0)
            {
                // Vapour contraction uses the density at the current pressure and enthalpy.
                HeaderDPInputs.VaporDensity = mBriterioProps.rhoPh(tempPres, h, this.mTubeFluid);
                HeaderDPInputs.Density = HeaderDPInputs.VaporDensity;
                tempPres -= this.mCorrelations.GetRVHeaderContractionDP(HeaderDPInputs);
            }
            else
            {
                // Two-phase contraction uses saturated densities and the quality from xPh.
                HeaderDPInputs.Quality = HI;
                HeaderDPInputs.LiquidDensity = mBriterioProps.rhofP(tempPres, this.mTubeFluid);
                HeaderDPInputs.VaporDensity = mBriterioProps.rhogP(tempPres, this.mTubeFluid);
                tempPres -= this.mCorrelations.GetRTPHeaderContractionDP(HeaderDPInputs);
            }

            // The drop is taken from the Pressure field as it was on entry.
            dpconot = Pressure - tempPres;

            return dpconot;
        }

        /// <summary>
        /// The largest row number of the tubes, that is the number of tubes in a full column.
        /// </summary>
        private int GetMaximumRow()
        {
            int maxRow = 0;
            for (int i = 1; i <= NTubes; i++)
            {
                // Scans tubes 1 to NTubes. It returns 0 when there are no tubes, in which case
                // SuccessiveAirSide treats every tube as past the first column.
                maxRow = Math.Max(maxRow, mTubes[i].Row);
            }
            return maxRow;
        }
    }
}
