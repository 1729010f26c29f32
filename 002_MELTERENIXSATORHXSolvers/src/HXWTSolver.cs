using System;
using System.Diagnostics;
using System.IO;
using MELTEREN.Fluids;
using MELTEREN.Units;
using MELTEREN.IXSATOR.Correlations;

namespace MELTEREN.IXSATOR.HXSolvers
{
    ///<summary>
    /// A HXSolver class that is specialized for Wire-On-Tube HX.
    ///<para>
    /// HXSolver is designed follow the template/hook method design pattern. 
    /// It performs the general steps of the HX solution process and has also defined another set of
    /// methods that are empty. These methods are then used/overridden in concrete subclasses that customize the solution for
    /// to specific types of heat exchangers like Round-Tube FinNFin, Plate FinNFin,..etc.
    /// </para>
    /// <para>To solve a HX with this solver one needs to call two methods :-</para>
    /// <para> 
    /// 1) SetCoilInputs(IHXData inputs)
    /// 2) SolveCoil()
    /// </para>
    /// <para>
    /// SetCoilInputs assigns all user specified data to be used during the solution process.
    /// SolveCoil invoke the HX solution process.
    /// 
    /// Argument <code>inputs</code> in SetCoilInputs is the contains all the input variables to the HX.
    ///</para>   
    ///</summary>
    public class HXWTSolver : HXSolver
    {
        private bool mDisposed = false;

        /// <summary>
        /// Protected HX Geometry data Member
        /// </summary>
        protected HXWireTubeGeometryData mTWGeometryData;

        /// <summary>
        /// Maximum number of inner loop iterations in the solver
        /// </summary>
        protected int mGenSolInnerLoopMax = 10;
        
        /// <summary>
        /// Maximum number of outer loop iterations in the solver
        /// </summary>
        protected int mGenSolOuterLoopMax = 20;

        /// <summary>
        /// Tolerance to be used in convergence defined by NR
        /// </summary>
        protected double mGenSolNRTolerance = 0.0001;

        /// <summary>
        /// Defines the small incremental pressure change used to backout pressure from a single phase inlet.
        /// </summary>
        protected double mGenSolDPBase1 = 10.0;

        /// <summary>
        /// Defines the small incremental pressure change used to backout pressure from a two phase inlet.
        /// </summary>
        protected double mGenSolDPBase2 = 20.0;


        /// <summary>
        /// Default constructor
        /// </summary>
        public HXWTSolver()
        {
        }

        protected override void Dispose(bool disposing)
        {
            if (!this.mDisposed)
            {
                this.mDisposed = true;
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Creates the HWWTube object collection based on the number and type of streams present
        /// in the HX model.
        /// </summary>
        protected override void CreateHX()
        {
            int nTubes = ((HXTubeFinGeometryData)mHXData.WireTubeGeometryData).NRows * ((HXTubeFinGeometryData)mHXData.WireTubeGeometryData).NColumns;

            // The tube list is rebuilt only when it is missing or its size no longer matches rows
            // times columns, so later inputs with the same size reuse the list.
            if (mTubes == null || this.Tubes.Count != nTubes)
            {
                mTubes = new TubeList(mTotalTubes);
            }

            HXTubeSegmentInputData commonInputs = new HXTubeSegmentInputData();
            commonInputs.AirProperties = mDryAirProps;
            commonInputs.RefrigerantProperties = mBriterioProps;
            commonInputs.Correlations = mCorrelations;

            commonInputs.FinContactResistance = mFinData.ContactResistance;
            commonInputs.FoulingResistance = mHXData.MaterialData.FoulingResistance;
            commonInputs.TubeID = ((HXTubeFinGeometryData)mTWGeometryData).TubeID;
            commonInputs.TubeOD = ((HXTubeFinGeometryData)mTWGeometryData).TubeOD;
            commonInputs.TubeThermalConductivity = mHXData.MaterialData.TubeThermalConductivity;
            commonInputs.TubeLength = ((HXTubeFinGeometryData)mTWGeometryData).TubeLength;
            commonInputs.FinThermalConductivity = mHXData.MaterialData.FinThermalConductivity;

            commonInputs.Refrigerant = mTubeFluid;
            commonInputs.rhoCrit = mBriterioProps.rhoc(mTubeFluid);
            commonInputs.PCrit = mBriterioProps.Pc(mTubeFluid);
            commonInputs.TCrit = mBriterioProps.Tc(mTubeFluid);

            HXWTTube tmpTube = null;

            for (int i = 1; i <= mTotalTubes; i++)
            {
                // Each tube gets its own clone, so changing one tube's inputs does not change the
                // others.
                IHXWTSegmentInputData inputs = (IHXWTSegmentInputData)commonInputs.Clone();

                tmpTube = new HXWTTube();
				
                this.Tubes[i] = tmpTube;
                this.Tubes[i].Index = i;
                this.Tubes[i].Initialize(((HXTubeFinGeometryData)mHXData.WireTubeGeometryData).NSegments, this.SegmentType);

                tmpTube.SetTWTubeInputs(inputs);
                tmpTube.TraceDetails = TraceDetails;


                tmpTube.TubeType = this.mHXData.TubeConnections.GetTubeType(i);
                // Positions that are not geometric features get a fixed direction and are marked
                // inactive. TrackTubeDirection counts them as resolved.
                if (tmpTube.TubeType==HXTubeEndHeaderType.PluggedUnused)
                {
                    tmpTube.Direction = HXTubeDirection.OutScreen;
                    tmpTube.IsActive = false;
                }
            }
        }

        /// <summary>
        /// This methods assigns all the user defined input data to the HX solver.
        /// The types of inputs this method should cover is HX geometry, fin data, air
        /// side data (temperature, velocity, ..etc), material data, stream state and data
        /// needed by the correlations.
        /// </summary>
        /// <param name="inputs">HX specific class that implements the IHXData interface.
        /// </param>
        public override void SetCoilInputs(IHXData inputs)
        {
            // The inputs-ready flag stays false if any assignment below throws, and is set only
            // after all of them succeed.
            mInputsAssigned = false;

            mHXData = (HXData)inputs;

            this.AssignGeometryData(mHXData);

            if (!this.AssignLibraryPaths(mHXData))
            {
                throw new ApplicationException("Failed to initialize BRITERIOProps with paths : " + mHXData.LibraryPaths.PropertyLibraryPath + "\n Data Path = " + mHXData.LibraryPaths.PropertyLibraryDataPath);
            }

            // Assign Fin Data
            AssignFinData(mHXData);

            // Assign Air Side Data
            AssignAirSideData(mHXData);

            AssignHTCDPVFData(mHXData);

            // Assign Material data
            AssignMaterialData(mHXData);
            
            // Assign Stream data
            AssignStreams(mHXData);

            mInputsAssigned=true;

        }
        
        /// <summary>
        /// Assigns the Geometry data from HXData, used an overloaded operation
        /// for other classes to customize specific data needed during geometry calcualtions.
        /// </summary>
        /// <param name="hxData">HX specific data class that implements IHXData interface.</param>
        protected override void AssignGeometryData(HXData hxData)
        {
            // Works on a clone, so the solver's geometry is separate from the caller's data
            // object.
            mTWGeometryData = (HXWireTubeGeometryData)((HXTubeFinGeometryData)hxData.WireTubeGeometryData).Clone();
            
            mTotalTubes = hxData.TotalTubes;
            mTubeVerticalSpacing = ((HXTubeFinGeometryData)mTWGeometryData).TubeVerticalSpacing;
            mTubeHorizontalSpacing = ((HXTubeFinGeometryData)mTWGeometryData).TubeHorizontalSpacing;

            mJTA = hxData.JTA;

        }

        /// <summary>
        /// Assigns temperature, velocity and humidity arrays from the HXData class to the HXSolver internal
        /// arrays. Dimensions are NTubes * NSegs
        /// </summary>
        /// <param name="hxData">HX specific data class that implements IHXData interface.</param>
        protected override void AssignAirSideData(HXData hxData)
        {
            mAirSideData = hxData.AirSideData;
            
            int nTubes = ((HXTubeFinGeometryData)mTWGeometryData).NRows * ((HXTubeFinGeometryData)mTWGeometryData).NColumns ;
            mVAir = new double[nTubes + 1, ((HXTubeFinGeometryData)mTWGeometryData).NSegments + 1];
            mTAir = new double[nTubes + 1, ((HXTubeFinGeometryData)mTWGeometryData).NSegments + 1];
            mRHAir = new double[nTubes + 1, ((HXTubeFinGeometryData)mTWGeometryData).NSegments + 1];

            hxData.AirSideData.GetAirTemperature(this.mTAir);
            hxData.AirSideData.GetAirVelocity(this.mVAir);
            hxData.AirSideData.GetAirMoisture(this.mRHAir);
        }

        protected override void CalculateBendRadius()
        {
            // With no junction table there are no bends to size.
            if (mJTA == null) return;

            int rowi, rowj, coli, colj, i;
            double xi = 0.0;
            double xj = 0.0;
            double yi = 0.0;
            double yj = 0.0;

            int j, k;

            bool shouldCalcDP = false;
            // Bend pressure drop is switched on only when at least one of the three bend factors
            // is nonzero.
            if (mHXData.BendDPData.RLFactor == 0.0 && mHXData.BendDPData.RTPFactor == 0.0 && mHXData.BendDPData.RVFactor == 0.0)
            {
                shouldCalcDP = false;
            }
            else
            {
                shouldCalcDP = true;
            }

            for (i = 1; i <= this.NTubes; i++)
            {
                Tubes[i].ShouldCalculateBendDP = shouldCalcDP;
            }
            for (k = 1; k <= this.NJunctions; k++)
            {
                for (j = 1; j <= this.NTubes; j++)
                {
                    // For junction k, the last tube that flows in (-1) and the last that flows out
                    // (1) give the two bend end points. Each coordinate is the column offset times
                    // the horizontal pitch, and the row offset from the top times the vertical
                    // pitch.
                    if (mJTA[k, j] == -1)
                    {

                        rowi = Tubes[j].Row;
                        coli = Tubes[j].Col;
                        xi = (double)(coli - 1) * mTubeHorizontalSpacing;

                        if (((HXTubeFinGeometryData)mTWGeometryData).Configuration == 0)
                        {
                            yi = ((double)NRows - (double)rowi) * mTubeVerticalSpacing;

                        }
                        else
                        {
                            throw new ArgumentException("Please use Inline config only");

                        }
                    }

                    if (mJTA[k, j] == 1)
                    {
                        rowj = Tubes[j].Row;
                        colj = Tubes[j].Col;
            
                        xj = (double)(colj - 1) * mTubeHorizontalSpacing;

                        if (((HXTubeFinGeometryData)mTWGeometryData).Configuration == 0)
                        {
                            yj = ((double)NRows - (double)rowj) * mTubeVerticalSpacing;
                        }
                        else
                        {
                            throw new ArgumentException("Please use Inline config only");

                        }
                    }
                }
                for (j = 1; j <= this.NTubes; j++)
                {
                    if (mJTA[k, j] == -1)
                    {
                        // Bend radius is half the straight distance between the two tube centres.
                        // Example: adjacent rows with a 0.025 m pitch give 0.0125 m. It is stored
                        // on the inflow tube of the junction.
                        Tubes[j].BendRadius = 0.5 * Math.Sqrt(
                            (Math.Pow(xi - xj, 2.0))
                            + (Math.Pow(yi - yj, 2.0)));
                    }
                }
            }
            // Outlet tubes have no return bend after them, so their radius is zeroed last and
            // overrides any value set above.
            for (j = 0; j < NOutletStreams; j++)
            {
                Tubes[mOutletStreams[j].TubeNumber].BendRadius = 0.0;
            }
        }

        /// <summary>
        /// Calulcates the air heat transfer coefficient and air pressure drop.
        /// </summary>
        /// <remarks>
        /// This method forms an integral part of the HX solution process and therefore iterates till convergence based
        /// on the operating conditions. This will more than likely cause for fluctuation in the converged air temperature and
        /// velocity if implemented at all within the solver. In such cases the user must call this method to explicitly update the air temperature
        /// and velocity based on the results obtain from the HX solve process.
        /// </remarks>
        protected override void CalculateAirHTCDP()
        {
            double[] i = new double[4];
            double p, h, k, cp;
            double[,] alpha, qa, finEffectiveness;

            int rows, cols;

            MELTEREN.IXSATOR.Correlations.AirHTCDPInputs inputs = new MELTEREN.IXSATOR.Correlations.AirHTCDPInputs();

            // Air properties are taken once, from the first tube and segment at standard pressure
            // in kPa and degrees C, and used for the whole coil.
            i[0] = mTAir[1, 1] - 273.15; // Fix -- Assuming air temp and humidity 
            i[1] = 101.325; // is constant over the HX
            i[2] = mRHAir[1, 1];

            p = mDryAirProps.rho_TPRH(i[0], i[1], i[2], UnitSystem.KPa_C);
            cp = mDryAirProps.Cp_TPRH(i[0], i[1], i[2], UnitSystem.KPa_C);
            h = mDryAirProps.k_T(i[0], UnitSystem.KPa_C);
            k = mDryAirProps.mu_T(i[0], UnitSystem.KPa_C);
            
            inputs.AirConductivity = h;

            inputs.AirDensity = p;

            // The property call returns kJ/kg-K, so this multiplies by 1000 to give J/kg-K.
            inputs.AirSpecificHeat = cp * 1000;

            inputs.AirViscosity = k;
            
            inputs.Rows = ((HXTubeFinGeometryData)mTWGeometryData).NRows;
            
            inputs.Columns = ((HXTubeFinGeometryData)mTWGeometryData).NColumns;
            
            inputs.Segments = NSegs;
            
            inputs.TotalTubes = mHXData.TotalTubes;
            
            inputs.TubeOD = ((HXTubeFinGeometryData)mTWGeometryData).TubeOD;
            
            inputs.TubeLength = ((HXTubeFinGeometryData)mTWGeometryData).TubeLength;
            
            inputs.TubeVerticalSpacing = ((HXTubeFinGeometryData)mTWGeometryData).TubeVerticalSpacing;
            
            inputs.TubeHorizontalSpacing = ((HXTubeFinGeometryData)mTWGeometryData).TubeHorizontalSpacing;

            inputs.TubeConfiguration = ((HXTubeFinGeometryData)mTWGeometryData).Configuration;

            inputs.AirFlowHXConfiguration = mTWGeometryData.WireTubeAirFlowConfig;

       
            inputs.FinThermalConductivity = this.mMaterialData.FinThermalConductivity;


            inputs.FinType = mFinData.FinType;

            inputs.FinSpacing = mFinData.FinSpacing;

            // Wire diameter is passed as the fin thickness for the correlations.
            inputs.FinThickness = mFinData.WireDiameter;

            inputs.FinPatternDepth = mFinData.FinPatternDepth;

            inputs.FinProjectedLength = mFinData.FinProjectedLength;

            inputs.LouverPitch = mFinData.LouverPitch;

            inputs.LouverHeight = mFinData.LouverHeight;

            inputs.SlitCount = mFinData.SlitCount;

            inputs.SlitHeight = mFinData.SlitHeight;

            inputs.SlitWidth = mFinData.SlitWidth;

            inputs.WireDiameter = mFinData.WireDiameter;

            inputs.FinArea = this.mSecondaryHTArea;

            inputs.FinHeight = this.mFinHeight;

            inputs.TubeArea = this.mAirHTArea;

            inputs.MinimumFreeFlowArea = this.mMinFreeFlowArea;

            inputs.FaceArea = this.mCoilFaceArea;


            qa = new double[NTubes + 1, NSegs + 1];
            alpha = new double[NTubes + 1, NSegs + 1];
            finEffectiveness = new double[NTubes + 1, NSegs + 1];

            inputs.AirAvgVelocity = this.mAvgAirInletV;

            for (rows = 1; rows <= NTubes; rows++)
            {
                for (cols = 1; cols <= NSegs; cols++)
                {
                    qa[rows, cols] = Tubes[rows].Segments[cols].VAir;
                }
            }


            double htc;
            // Under natural convection no forced-air correlation is run, so alpha stays all zeros
            // and fin effectiveness is set to a fixed 0.95 below.
            if (mHXData.AirSideData.IsNaturalConvection == false)
            {
                this.mAirADP = mCorrelations.GetAirDP(inputs, qa);
                mCorrelations.GetAirHTC(inputs, qa, alpha);
                // Only the first segment's coefficient is checked for a negative or NaN value.
                htc = alpha[1, 1];
                if (htc < 0 || Double.IsNaN(htc))
                {
                    throw new ApplicationException("Negative or NaN Air side HTC encountered during computation.");
                }
            }
            MELTEREN.IXSATOR.Correlations.FinEfficiencyInputs finInputs = new MELTEREN.IXSATOR.Correlations.FinEfficiencyInputs();

            finInputs.FinCollarType = this.mFinData.CollarType;

            finInputs.FinHasHoles = this.mFinData.HasHoles;


            finInputs.Columns = ((HXTubeFinGeometryData)mTWGeometryData).NColumns;
            finInputs.FinPatternDepth = mFinData.FinPatternDepth;
            finInputs.FinProjectedLength = mFinData.FinProjectedLength;
            finInputs.FinSpacing = mFinData.FinSpacing;
            finInputs.FinThickness = mFinData.WireDiameter;
            finInputs.FinType = mFinData.FinType;
            finInputs.Refrigerant = (int)mTubeFluid;
            finInputs.Rows = ((HXTubeFinGeometryData)mTWGeometryData).NRows;
            finInputs.TubeConfiguration = ((HXTubeFinGeometryData)mTWGeometryData).Configuration;
            finInputs.TubeHorizontalSpacing = ((HXTubeFinGeometryData)mTWGeometryData).TubeHorizontalSpacing;
            finInputs.TubeID = ((HXTubeFinGeometryData)mTWGeometryData).TubeID;
            finInputs.TubeLength = ((HXTubeFinGeometryData)mTWGeometryData).TubeLength;
            finInputs.TubeOD = ((HXTubeFinGeometryData)mTWGeometryData).TubeOD;
            finInputs.TubeVerticalSpacing = ((HXTubeFinGeometryData)mTWGeometryData).TubeVerticalSpacing;
            // This fixed value selects the wire-on-tube variant inside the fin efficiency
            // correlation.
            finInputs.HXType = 2;
            
            finInputs.FinThermalConductivity = this.mMaterialData.FinThermalConductivity;
            finInputs.TubeThermalConductivity = this.mMaterialData.TubeThermalConductivity;


            finInputs.TubeArea = this.mAirHTArea;
            finInputs.FinArea = this.mSecondaryHTArea;
            finInputs.Segments = this.NSegs;


            if (mHXData.AirSideData.IsNaturalConvection == true)
            {
                for (rows = 1; rows <= NTubes; rows++)
                {
                    for (cols = 1; cols <= NSegs; cols++)
                    {
                        finEffectiveness[rows, cols] = 0.95;
                    }
                }
            }
            else
            {
                if (!mCorrelations.InitializeFinEfficiency(mFinData))
                {
                    throw new ApplicationException("Failed to initialize fin efficiency correlation");
                }
                mCorrelations.GetFinEfficiency(finInputs, alpha, finEffectiveness);
            }
            for (rows = 1; rows <= NTubes; rows++)
            {
                for (cols = 1; cols <= NSegs; cols++)
                {
                    Tubes[rows].Segments[cols].FinEffectiveness = finEffectiveness[rows, cols];
                    Tubes[rows].Segments[cols].AHTC = alpha[rows, cols];
                }
            }
        }

        /// <summary>
        /// Calculates the HX dimension including area, volume, air flow rate throught the HX..etc.
        /// </summary>
        protected override void CalculateDimensions()
        {
            int i, j;
            double IPr, SPF, ALW = 0.0, U1W;
            double Ax, WL;
            
            U1W = ((HXTubeFinGeometryData)mTWGeometryData).TubeOD;
            WL = ((HXTubeFinGeometryData)mTWGeometryData).TubeLength;
            
            Ax = Math.PI * U1W * WL;
            SPF = mFinData.FinSpacing;
            Double d = mFinData.WireDiameter;
            // Wires per tube length: the length in metres times the count per inch, divided by
            // 0.0254 m per inch. Example: 0.5 m at 4 per inch gives about 78.7.
            IPr = WL * mFinData.FPI / .0254;
            
            mAirHTArea = Ax * NTubes;
            switch (mTWGeometryData.WireTubeAirFlowConfig)
            {
                case (int)HXWireFinAirConfiguration.AllCross:
                    // Vertical wires span all rows. The wire area counts two wires per pitch (one
                    // on each face) for each column.
                    mFinData.WireLength = (NRows - 1) * ((HXTubeFinGeometryData)mTWGeometryData).TubeVerticalSpacing + U1W;
                    ALW = (NCols - 1) * ((HXTubeFinGeometryData)mTWGeometryData).TubeHorizontalSpacing + U1W + d * 2;
                    U1W = mFinData.WireLength;
                    mSecondaryHTArea = Math.PI * d * U1W * (float)(2 * IPr * NCols);
                    mFinMatlVolume = CorrelationUtilities.GetCrossSectionArea(mFinData.WireDiameter) * mFinData.WireLength * (float)(2 * IPr * NCols);
                    break;

                case (int)HXWireFinAirConfiguration.TubeCross:
                    // Horizontal wires span all columns, with two wires per pitch for each row.
                    // U1W is then reused as the coil height, including the wire on both faces.
                    mFinData.WireLength = (NCols - 1) * ((HXTubeFinGeometryData)mTWGeometryData).TubeHorizontalSpacing + U1W;
                    ALW = mFinData.WireLength;
                    U1W = (NRows - 1) * ((HXTubeFinGeometryData)mTWGeometryData).TubeVerticalSpacing + U1W + d * 2;
                    mSecondaryHTArea = Math.PI * d * ALW * (float)(2 * IPr * NRows);
                    mFinMatlVolume = CorrelationUtilities.GetCrossSectionArea(mFinData.WireDiameter) * mFinData.WireLength * (float)(2 * IPr * NRows);
                    break;
            }
            mRefrigerantHTArea = mHXData.TotalTubes*Math.PI*((HXTubeFinGeometryData)mHXData.WireTubeGeometryData).TubeID*((HXTubeFinGeometryData)mHXData.WireTubeGeometryData).TubeLength;
            mCoilVolume = ALW * U1W * WL;
            double AP = ((HXTubeFinGeometryData)mTWGeometryData).TubeVerticalSpacing * WL / NSegs; //frontal area per segment

            double QASum = 0.0;
            mCoilFaceArea = WL * U1W;

            mTubeMatlVolume = mHXData.TotalTubes * ((CorrelationUtilities.GetCrossSectionArea(((HXTubeFinGeometryData)mTWGeometryData).TubeOD) - CorrelationUtilities.GetCrossSectionArea(((HXTubeFinGeometryData)mTWGeometryData).TubeID)) * ((HXTubeFinGeometryData)mTWGeometryData).TubeLength);

            double TverticalSpacing = ((HXTubeFinGeometryData)mTWGeometryData).TubeOD;
            double TubeSpacing = mFinData.WireDiameter;
            double TubeWidth = ((HXTubeFinGeometryData)mTWGeometryData).TubeLength;
            double TubeHeight = U1W;
            if (((HXTubeFinGeometryData)mTWGeometryData).Configuration != 0)
            {
                throw new ArgumentException("Invalid TubeConfig: Inline Only");
            }
            if (mTWGeometryData.WireTubeAirFlowConfig == (int)HXWireFinAirConfiguration.AllCross)
            {
                // Free-flow area is the face area minus the tube blockage, minus the wire blockage
                // between the tubes.
                mMinFreeFlowArea = TubeWidth * TubeHeight - TverticalSpacing * TubeWidth * NRows -
                    (TubeHeight - TverticalSpacing * NRows) * IPr * TubeSpacing;
            }
            else if (mTWGeometryData.WireTubeAirFlowConfig == (int)HXWireFinAirConfiguration.TubeCross)
            {
                mMinFreeFlowArea = TubeWidth * TubeHeight - TverticalSpacing * TubeWidth * NRows -
                    Math.Pow(TubeSpacing, 2) / 4.0 * Math.PI * (float)(2 * IPr * NRows);
            }
            
            double qaTotal = 0.0;
            double tempTotal = 0.0;
            double humTotal = 0.0;
            // Face averages use only the first column (rows times segments), which matches the
            // shape of the inlet air arrays.
            for (i = 1; i <= NRows; i++)
            {
                for (j = 1; j <= NSegs; j++)
                {
                    qaTotal = qaTotal + mVAir[i, j];
                    tempTotal = tempTotal + mTAir[i, j];
                    humTotal = humTotal + mRHAir[i, j];
                    QASum = QASum + AP * mVAir[i, j];
                }
            }
            double n = (double)NRows * (double)NSegs;

            mAvgAirInletV = qaTotal/n;
            mAvgAirInletTemperature = tempTotal/n;
            mAvgAirInletRH = humTotal/n;
            mAirVolumeFlowRate = QASum;
            double ArH = mDryAirProps.rho_TPRH(mAvgAirInletTemperature, 101325, mAvgAirInletRH, UnitSystem.SI);

            // Volume flow is scaled by the ratio of the actual density to a fixed reference
            // density.
            mAirStdVolumeFlowRate = mAirVolumeFlowRate * ArH / 1.19409;
            mTotalHTArea = mAirHTArea + mSecondaryHTArea;
            // The ratio of total air-side area to bare tube area is the same for every segment. It
            // is undefined if the bare tube area is zero.
            double finRatio = (mAirHTArea + mSecondaryHTArea) / mAirHTArea;
            for (i = 1; i <= this.NTubes; i++)
            {
                for (j = 1; j <= NSegs; j++)
                {
                    Tubes[i].Segments[j].FinRatio = finRatio;
                }
            }
        }

        /// <summary>
        /// Validates the JTA and determins the direction that each tube flows in.
        /// </summary>
        /// <returns><see langword="false"/>. if JTA not created</returns>
        protected override bool ValidateJTA()
        {
            if (mJTA == null || mJTA.GetLength(0) == 0)
            {
                return false;
            }
            // Marks tubes whose junction count has already been checked. Inactive positions are
            // skipped.
            bool[] simpleTubes = new bool[NTubes + 1];
            int i, j;

            for (i = 1; i <= this.NTubes; i++)
            {
                simpleTubes[i] = false;
                if (Tubes[i].TubeType == HXTubeEndHeaderType.PluggedUnused)
                {
                    simpleTubes[i] = true;
                }
            }

            for (i = 1; i <= NTubes; i++)
            {
                for (int p = 1; p <= NInletStreams; p++)
                {

                    if (i == mInletStreams[p - 1].TubeNumber)
                    {
                        j = 0;
                        for (int k = 1; k <= NJunctions; k++)
                        {
                            if (mJTA[k, i] == -1)
                            {
                                j = j + 1;
                            }
                        }

                        // An inlet tube must flow into exactly one junction, and an outlet tube
                        // must be fed by exactly one junction.
                        if (j != 1)
                        {
                            throw new ApplicationException("Invalid JTA");
                        }

                        simpleTubes[i] = true;
                    }
                }
                for (int q = 1; q <= NOutletStreams; q++)
                {

                    if (i == mOutletStreams[q - 1].TubeNumber)
                    {
                        j = 0;
                        for (int m = 1; m <= NJunctions; m++)
                        {
                            if (mJTA[m, i] == 1)
                            {
                                j = j + 1;
                            }
                        }

                        if (j != 1)
                        {
                            throw new ApplicationException("Invalid JTA. Outlet streams scan.");
                        }

                        simpleTubes[i] = true;
                    }
                }
            }
            for (i = 1; i <= NTubes; i++)
            {
                if (!simpleTubes[i])
                {
                    long seenInlet = 0, seenOutlet = 0;

                    for (j = 1; j <= NJunctions; j++)
                    {
                        if (mJTA[j, i] == -1)
                        {
                            seenInlet = seenInlet + 1;
                        }
                        else if (mJTA[j, i] == 1)
                        {
                            seenOutlet = seenOutlet + 1;
                        }
                    }

                    // Every other active tube must have exactly one junction feeding it and one it
                    // flows into.
                    if ((seenInlet != 1) || (seenOutlet != 1))
                    {
                        throw new ApplicationException("Invalid JTA. Second Scan");
                    }

                    simpleTubes[i] = true;
                }

            }


            for (j = 1; j <= NJunctions; j++)
            {
                int sum = 0;
                for (i = 1; i <= NTubes; i++)
                {
                    if (mJTA[j, i] == -1)
                    {
                        sum = sum + 1;

                    }

                }
                // Every junction needs at least one tube flowing in and at least one flowing out.
                if (sum < 1)
                {
                    throw new ApplicationException("Invalid JTA");
                }
                sum = 0;
                for (i = 1; i <= NTubes; i++)
                {
                    if (mJTA[j, i] == 1)
                    {
                        sum = sum + 1;
                    }

                }
                if (sum < 1)
                {
                    throw new ApplicationException("Invalid JTA");
                }
            }

            // Inlet directions seed the propagation, so they must be set before
            // TrackTubeDirection.
            foreach (HXStream s in mHXData.InletStreams)
            {
                Tubes[s.TubeNumber].Direction = s.Direction;
            }

            TrackTubeDirection();

            for (i = 1; i <= this.NTubes; i++)
            {
                if (i <= this.NRows)
                {
                    Tubes[i].Col = 1;
                    Tubes[i].Row = i;
                }
                else
                {
                    if (((HXTubeFinGeometryData)mTWGeometryData).Configuration != 0)
                    {
                        throw new ArgumentException("Invalid TubeConfig. Please Use Inline Config");
                    }

                    // Inline numbering runs down each column. Example: with NRows = 4, tube 6 is
                    // column 2, row 2. This runs after direction tracking and before bend radii,
                    // which read Row and Col.
                    Tubes[i].Col = ((i - 1) / this.NRows) + 1;
                    Tubes[i].Row = i - this.NRows * (Tubes[i].Col - 1);
                }
            }

            return true;
        }

        /// <summary>
        /// Updates all inlet stream boundary condition throughout the HX solution process because of
        /// the changes in inlet stream state.
        /// They may change after each solution of the HX due to variations in air foulling factors, air density,
        /// or any other related parameters.
        /// </summary>
        protected override void UpdateInletBC()
        {
            int i;
            double p = 0.0;
            double t = 0.0;
            double q = 0.0;
            double h = 0.0;

            if (mTubeFluid == Refrigerant.Air)
            {
                return;
            }

            // Glycols and user refrigerants must be given fully specified by pressure and
            // temperature. Enthalpy is left at zero for the tube to resolve.
            if (BRITERIOProps.IsGlycol(mTubeFluid) || BRITERIOProps.IsUserRefrigerant(mTubeFluid))
            {
                for (i = 0; i < this.NInletStreams; i++)
                {
                    Tubes[mInletStreams[i].TubeNumber].MassflowRate = mInletStreams[i].StreamState.MassFlowRate;
                    Tubes[mInletStreams[i].TubeNumber].Direction = mInletStreams[i].Direction;

                    if (mInletStreams[i].StreamState.FluidStateParameter == FluidStateParameter.SinglePhasePT)
                    {
                        Tubes[mInletStreams[i].TubeNumber].PIn = mInletStreams[i].StreamState.Pressure;
                        Tubes[mInletStreams[i].TubeNumber].TIn = mInletStreams[i].StreamState.Temperature;
                        Tubes[mInletStreams[i].TubeNumber].hIn = 0.0;
                    }
                    else
                    {
                        throw new ApplicationException("Glycols must have inlet state as single phase.");
                    }
                }
                return;
            }
            for (i = 0; i < this.NInletStreams; i++)
            {
                Tubes[mInletStreams[i].TubeNumber].MassflowRate = mInletStreams[i].StreamState.MassFlowRate;
                Tubes[mInletStreams[i].TubeNumber].Direction = mInletStreams[i].Direction;
                HXSolver.GetInletStreamProperties(mInletStreams[i].StreamState, mBriterioProps, mTubeFluid, ref p,
                    ref t, ref q, ref h);

                Tubes[mInletStreams[i].TubeNumber].PIn = p;
                Tubes[mInletStreams[i].TubeNumber].hIn = h;
                Tubes[mInletStreams[i].TubeNumber].qIn = q;
                Tubes[mInletStreams[i].TubeNumber].TIn = t;

                // The resolved inlet state is written back to the stream, and the outlet is seeded
                // with the inlet values as a starting guess.
                mInletStreams[i].StreamState.Temperature = t;
                mInletStreams[i].StreamState.Pressure = p;
                mInletStreams[i].StreamState.Enthalpy = h;
                Tubes[mInletStreams[i].TubeNumber].POut = p;
                Tubes[mInletStreams[i].TubeNumber].hOut = h;
            }
        }

        /// <summary>
        /// Updates all outlet stream boundary condition throughout the HX solution process because
        /// updated state of outlet conditions.
        /// </summary>
        protected override void UpdateOutletBC()
        {
        
            for (int i = 0; i < this.NOutletStreams; i++)
            {
                Tubes[mOutletStreams[i].TubeNumber].POut = mOutletStreams[i].StreamState.Pressure;
            }
        }

        /// <summary>
        /// Gets a raw residual between the air properties before and after a segment
        /// </summary>
        /// <returns></returns>
        protected double SuccessiveAirSide()
        {

            // SuccessiveAirSide finds rows residual between air side properties
            // and segment properties. This information is used to perform successive
            // substitution.
            // NOTE: This method is called with the intent of solving the
            // air side segment by segment and row by row. In theory we would have the
            // same results if we solved row by row. In other words we can just solve the
            // components of the air side that are independent of the refrigerant side
            // row by row. For now this has not been implemented and still uses a combination
            // of the Gauss-Seidel/Successive substritution procedure where an air segment
            // is what changes and the component of the air side that depend on the refrigerant
            // is re-calculated only when the corresponding segment
            // is re-visited.
            System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceVerbose, "HXTWSolver.SuccessiveAirSide : Enter");
            int i, j;
            int n;
            double ResSA = 0.0;
            double ResRaw;

            int type = ((HXTubeFinGeometryData)mTWGeometryData).Configuration;
            switch (type)
            {
                case (int)TubeConfiguration.Inline:
                    for (i = 1; i <= NTubes; i++)
                    {
                        // First-column tubes keep the inlet air set in InitializeAirSide. Only
                        // downstream columns take air leaving the previous column.
                        if (i > NRows)
                        {
                            for (j = 1; j <= NSegs; j++)
                            {
                                // Index of the tube one column upstream in the same row (inline
                                // numbering is row + (col - 1) * NRows). For example, with NRows =
                                // 4, tube 7 (row 3, col 2) reads from tube 3.
                                n = mTubes[i].Row + (mTubes[i].Col - 2) * NRows;
                                // The product is 1 when both tubes run the same way. Otherwise
                                // segment j lines up with the mirrored segment NSegs - j + 1 of
                                // the upstream tube, because segments are numbered along each
                                // tube's own flow direction.
                                if ((int)mTubes[i].Direction * (int)mTubes[n].Direction == 1)
                                {
                                    ResRaw = Math.Abs(mTubes[i].Segments[j].hAirIn - mTubes[n].Segments[j].hAirOut);
                                    mTubes[i].Segments[j].hAirIn = mTubes[n].Segments[j].hAirOut;
                                    mTubes[i].Segments[j].HRAirIn = mTubes[n].Segments[j].HRAirOut;
                                }
                                else
                                {
                                    ResRaw = Math.Abs(mTubes[i].Segments[j].hAirIn - mTubes[n].Segments[NSegs - j + 1].hAirOut);
                                    //swap air properties and send it back to its segment
                                    mTubes[i].Segments[j].hAirIn = mTubes[n].Segments[NSegs - j + 1].hAirOut;
                                    mTubes[i].Segments[j].HRAirIn = mTubes[n].Segments[NSegs - j + 1].HRAirOut;
                                }
                                ResSA += ResRaw;
                            }
                        }
                    }
                    break;
                default:
                    throw new ArgumentException("Only for Inline.");
            }
            System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceInfo, "HXTWSolver.SuccessiveAirSide : Raw Residual = " + ResSA.ToString());
            // Normalizes the summed enthalpy change by the first segment's inlet enthalpy and the
            // segment count, so the residual is relative. A zero inlet enthalpy there divides by
            // zero.
            ResRaw = mTubes[1].Segments[1].hAirIn;
            ResSA = ResSA / (ResRaw * (float)(this.Tubes.Count * NSegs));
            System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceVerbose, "HXTWSolver.SuccessiveAirSide : Before Exit");
            return ResSA;
        }

        /// <summary>
        /// Initializes all necessary component of the air side for the HX solution iteration.
        /// Initial conditions, velocity profile among the HX air side path ..etc.
        /// </summary>
        protected override void InitializeAirSide()
        {
            if (TraceDetails != null) System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceInfo, "InitializeAirSide : Enter");
            base.InitializeAirSide();
            int rows, config, cols;
            double V, TemperatureAir, dwFrontal, pressureAir, humidity;
            double p;
            int n;
            double[,] ar, humidityRatio, enthalpyAir;
            dwFrontal = ((HXTubeFinGeometryData)mTWGeometryData).TubeLength;
            pressureAir = mAirSideData.Pressure;
            // Air inputs have one entry per row of the face. The values are copied to every
            // column's tubes through Tubes[].Row.
            ar = new double[NRows + 1, NSegs + 1];
            humidityRatio = new double[NRows + 1, NSegs + 1];
            enthalpyAir = new double[NRows + 1, NSegs + 1];
            for (rows = 1; rows <= NRows; rows++)
            {
                for (cols = 1; cols <= NSegs; cols++)
                {
                    TemperatureAir = mTAir[rows, cols];
                    humidity = mRHAir[rows, cols];
                    V = mDryAirProps.W_TPRH(TemperatureAir, pressureAir, humidity, UnitSystem.SI);
                    p = mDryAirProps.h_TW(TemperatureAir, V, UnitSystem.SI);
                    double Density = mDryAirProps.rho_TPRH(TemperatureAir, pressureAir, humidity, UnitSystem.SI);
                    humidityRatio[rows, cols] = V;
                    enthalpyAir[rows, cols] = p;
                    // Air mass flow per segment is velocity times density times the frontal cell
                    // area (tube length times vertical pitch divided by NSegs), scaled by (1 - W).
                    // Example: W = 0.01, 2 m/s, 1.2 kg/m3, 0.5 m, 0.02 m and 10 segments gives
                    // about 0.00048 kg/s.
                    ar[rows, cols] = (1 - V) * mVAir[rows, cols] * Density * dwFrontal * ((HXTubeFinGeometryData)mTWGeometryData).TubeVerticalSpacing / (float)NSegs;
                }
            }
            for (rows = 1; rows <= NTubes; rows++)
            {
                for (cols = 1; cols <= NSegs; cols++)
                {
                    // Every segment starts at the inlet air pressure. Air pressure drop is not
                    // applied segment by segment here.
                    Tubes[rows].Segments[cols].PAirIn = pressureAir;
                }
            }
            config = ((HXTubeFinGeometryData)mTWGeometryData).Configuration;
            switch (config)
            {
                case (int)TubeConfiguration.Inline:
                    for (rows = 1; rows <= NTubes; rows++)
                    {
                        for (cols = 1; cols <= NSegs; cols++)
                        {
                            // Air arrays are indexed by position along the face, while segments
                            // follow the tube's flow direction, so reversed tubes are filled from
                            // the far end.
                            n = (Tubes[rows].Direction == HXTubeDirection.OutScreen) ? cols : NSegs - cols + 1;
                            Tubes[rows].Segments[n].MassflowRateAir = ar[Tubes[rows].Row, cols];
                            Tubes[rows].Segments[n].HRAirIn = humidityRatio[Tubes[rows].Row, cols];
                            Tubes[rows].Segments[n].hAirIn = enthalpyAir[Tubes[rows].Row, cols];
                            Tubes[rows].Segments[n].VAir = mVAir[Tubes[rows].Row, cols];
                        }
                    }

                    break;
                default:
                    throw new ArgumentException("Only for Inline.");
            }
            if (TraceDetails != null) System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceInfo, "InitializeAirSide : Exit");
        }

        /// <summary>
        /// Track tube direction per pass and based on the JTA, and inlet streams. 
        /// <para> Should be called once JTA is created for the HX.
        ///     It tracks Tube direction so that segment's air side properties
        ///     are mapped correctly.
        /// </para>
        /// </summary>
        /// <see cref="Tube.Direction"/>
        protected virtual void TrackTubeDirection()
        {
            // Propagates flow direction through the junction table: each junction's inflow tube
            // (entry -1) passes the opposite direction to its outflow tubes (entry 1). Repeats
            // until every active tube has a nonzero direction; inactive tubes count as already
            // resolved.
            int i, j;
            int startingDirection = 0;
            int sum;
            int loop = 0;

            // Each sweep can only reach tubes one junction further from an inlet, so at most
            // NTubes sweeps are allowed before the circuitry is treated as disconnected.
            do
            {
                loop++;

                for (j = 1; j <= NJunctions; j++)
                {

                    for (i = 1; i <= NTubes; i++)
                    {
                        if (mJTA[j, i] == -1)
                        {
                            // If several tubes feed the same junction, only the last one scanned
                            // sets the direction passed downstream.
                            startingDirection = (int)Tubes[i].Direction;
                        }
                    }

                    for (i = 1; i <= NTubes; i++)
                    {
                        if (mJTA[j, i] == 1)
                        {
                            // Direction is negated because a tube after a return bend runs back
                            // the other way along the coil length.
                            Tubes[i].Direction = (HXTubeDirection)(-startingDirection);
                        }
                    }
                }
                sum = 0;
                for (i = 1; i <= NTubes; i++)
                {
                    if (Tubes[i].TubeType == HXTubeEndHeaderType.PluggedUnused)
                    {
                        sum = sum + Math.Abs(1);
                    }
                    else
                    {
                        sum = sum + Math.Abs((int)Tubes[i].Direction);
                    }
                }
            } while (sum < NTubes && loop <= NTubes);
            // Reached only when some tube never got a direction, so it is not linked to any inlet
            // stream.
            if (loop > NTubes)
            {
                throw new ApplicationException("Error tracking tube direction");
            }
        }
    }
}
