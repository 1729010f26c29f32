/*
 * Derives air-side data-reduction quantities for one coil test point from an HXCSRawData pair of
 * solver inputs and results. SetResultsData stores the pair, then runs a solver of the coil's type
 * with a custom air HTC callback. That callback captures the first AirHTCDPInputs the solver
 * builds and lets the cancel callback report true from then on, so face area, free-flow area, tube
 * count and air properties come from the solver's own setup. The method then fills
 * ResultsDataDict, keyed by ResultsVariablesEnum values as ints, with overall results, input
 * geometry and the Reynolds numbers computed by the properties. Properties that read the
 * dictionary or the captured parameters have no data until SetResultsData has run. VariableName
 * and GetResultsVariableFormat give display labels and a number format for those keys.
 */
using System;
using System.Collections.Generic;
using MELTEREN.IXSATOR.HXSolvers;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.Fluids;
using MELTEREN.IXSATOR;
using MELTEREN.HX;
using MELTEREN.Diagnostics;
namespace MELTEREN.IXSATOR.DataReduction
{
    public class DRTResultsTubeFin
    {
        private List<double> ResultsData = new List<double>();
        /// <summary>
        /// Keyed by ResultsVariablesEnum values converted to int; values are boxed, so the (double)
        /// casts in the getters below succeed only when the stored object is a boxed double.
        /// </summary>
        public Dictionary<int, Object> ResultsDataDict = new Dictionary<int, Object>();
        /// <summary>
        /// Starts as an HXCSRawData whose constructor creates empty input and result objects;
        /// SetResultsData replaces it with the caller's pair.
        /// </summary>
        public HXCSRawData RawData = new HXCSRawData();
        /// <summary>
        /// Air correlation inputs captured from the solver run in InitializeCorrelationProperties;
        /// FinHeight, FinArea, TubeLength, TubeHeight, TotalTubes, TubeArea, FaceArea,
        /// MinimumFreeFlowArea, AirDensity and AirDynamicViscosity all read it.
        /// </summary>
        private MELTEREN.IXSATOR.Correlations.AirHTCDPInputs mCorrelationParameters;
        /// <summary>
        /// False until DummyAHTCTarget captures the first air inputs; TargetSolverCutOff hands this
        /// value to the solver as its cancel answer.
        /// </summary>
        private bool mIsAirDataInitialized;
        /// <summary>
        /// Counts every DummyAHTCTarget call, including those after capture.
        /// </summary>
        private int mNCalls;
        /// <summary>
        /// Leaves the dictionary empty and the correlation parameters unset, so the
        /// dictionary-based and parameter-based properties have no data until SetResultsData is
        /// called.
        /// </summary>
        public DRTResultsTubeFin()
        {
        }
        /// <summary>
        /// Runs a full SetResultsData, including a solver pass, so it throws for coil types the
        /// solver switch does not handle.
        /// </summary>
        public DRTResultsTubeFin(HXCSRawData hxcr)
        {
            SetResultsData(hxcr);
        }
        /// <summary>
        /// Uses the dictionary indexer, which throws KeyNotFoundException for a key that
        /// SetResultsData did not add.
        /// </summary>
        public Object GetResultsData(int key)
        {
            return ResultsDataDict[key];
        }
        #region correlation properties
        public AirHTCDPInputs CorrelationParameters
        {
            get { return mCorrelationParameters; }
        }
        public double f_factor
        {
            // Reads the averaged value from the overall results, the same one stored under
            // f_Factor in the dictionary; j_factor does the same for the j factor.
            get { return RawData.OutputData.OverallResults.AvgAirfFactor; }
        }
        public double j_factor
        {
            get { return RawData.OutputData.OverallResults.AvgAirjFactor; }

        }
        public double HorizontalSpacing
        {
            get 
            {
                // TubeFin and any type without its own case read the dictionary entry under key 6;
                // microchannel coils read the bank spacing from the geometry data instead.
                switch (RawData.InputData.HXType)
                {
                    case HeatExchangerType.TubeFin:
                        return (double)GetResultsData(6);
                    case HeatExchangerType.MicroChannel:
                        return RawData.InputData.MicrochannelGeometryData.BankHorizontalSpacing;
                    default:
                        return (double)GetResultsData(6);
                }
            }
        }
        public double VerticalSpacing
        {
            // Reads the dictionary entry under key 7 for every coil type, so it throws before
            // SetResultsData has filled the dictionary.
            get 
            { return (double)GetResultsData(7); }
        }
        public double FinPitch
        {
            // Fin thickness plus the open gap between fins; for example 0.0001 + 0.0019 gives
            // 0.002 m.
            get { return FinThickness + FinSpacing; }
        }
        public double FrontalVelocity
        {
            get 
            {
                // Taken from the air side input data, not from the Avg_Velocity dictionary entry,
                // which SetResultsData computes as volume flow rate divided by coil face area.
                return RawData.InputData.AirSideData.GetAverageVelocity();
            }
        }
        public double AirPressureDrop
        {
            get { return (double)GetResultsData(1); }
        }
        public double TubeOD
        {
            get { return RawData.InputData.TubeFinGeometryData.TubeOD; }
        }
        public double TubeID
        {
            get { return RawData.InputData.TubeFinGeometryData.TubeID; }
        }
        public double HeatLoadResidual
        {
            get { return RawData.OutputData.OverallResults.SuccessiveAirResidual; }
        }
        public double AirDensity
        {
            get { return mCorrelationParameters.AirDensity; }
        }
        public double AirDynamicViscosity
        {
            get { return mCorrelationParameters.AirViscosity; }
        }
        public double MomentumDiffusivity
        {
            // Dynamic viscosity over density, the kinematic viscosity; for example 1.8e-5 / 1.2 =
            // 1.5e-5 m²/s.
            get { return AirDynamicViscosity / AirDensity; }
        }
        public double Re_OD_Core
        {
            // Each Reynolds number here is density times velocity times a length over dynamic
            // viscosity; for example 1.2 kg/m³, 4 m/s core velocity and a 0.01 m tube OD with
            // 1.8e-5 Pa·s give 1.2·0.01·4/1.8e-5 ≈ 2667.
            get { return AirDensity * TubeOD * CoreVelocity / AirDynamicViscosity; }
        }
        public double Re_OD_Front
        {
            // Same form with the frontal velocity; at 2 m/s the example above gives about 1333.
            get { return AirDensity * FrontalVelocity * TubeOD / AirDynamicViscosity; }
        }
        public double CoreVelocity
        {
            get
            {
                // Flow continuity through the core: frontal velocity scaled by face area over
                // minimum free-flow area, so 2 m/s with a 0.25 m² face and 0.125 m² free flow
                // gives 4 m/s.
                return FrontalVelocity * FaceArea / MinimumFreeFlowArea;

            }
            
        }
        public double Re_D_h_Front
        {
            // Uses D_h_air as the length, which itself depends on MinimumFreeFlowArea, CoilWidth
            // and TubeArea.
            get { return AirDensity * FrontalVelocity * D_h_air / AirDynamicViscosity; }
        }
        public double Re_D_h_Core
        {
            get { return AirDensity * D_h_air * CoreVelocity / AirDynamicViscosity; }
        }
        public double Re_D_c_Front
        {
            // D_c is zero for coils other than tube-fin, so both collar-diameter Reynolds numbers
            // are zero for them.
            get { return AirDensity * D_c * FrontalVelocity / AirDynamicViscosity; }
        }
        public double Re_D_c_Core
        {
            get { return AirDensity * D_c * CoreVelocity / AirDynamicViscosity; }
        }
        public double Re_Lp_Front
        {
            get { return AirDensity * FrontalVelocity * LouverPitch / AirDynamicViscosity; }
        }
        public double Re_Lp_Core
        {
            get { return AirDensity * CoreVelocity * LouverPitch / AirDynamicViscosity; }
        }
        #endregion
        #region ResultProperties
        public double FinThickness
        {
            get { return RawData.InputData.FinData.FinThickness; }
        }
        public double FinSpacing
        {
            get { return RawData.InputData.FinData.FinSpacing; }
        }
        public double FinHeight
        {
            get { return mCorrelationParameters.FinHeight; }
        }
        public double FinDepth
        {
            // Computed per coil type by CalculateFinDepth, whereas CoilWidth reads
            // FinData.FinDepth directly; the two differ for plain microchannel fins, and this
            // property is 0 for tube-fin coils.
            get { return CalculateFinDepth(); }
        }
        public double FinArea
        {
            get { return mCorrelationParameters.FinArea; }
        }
        public double TubeLength
        {
            get { return mCorrelationParameters.TubeLength; }
        }
        public double TubeHeight
        {
            get { return mCorrelationParameters.TubeHeight; }
        }
        public double FinDensity
        {
            // Fins per unit length, the reciprocal of FinPitch: a 0.002 m pitch gives 500 per
            // metre.
            get { return 1.0 / FinPitch; }
        }
        public double Nfins
        {
            // Tube length divided by fin pitch, not rounded; 1.0 m at 0.002 m pitch gives 500.
            get { return TubeLength / FinPitch; }
        }
        public double CoilWidth
        {
            get { return RawData.InputData.FinData.FinDepth; }
        }
        public double CoilHeight
        {
            get { return RawData.InputData.GetCoilHeight(); }
        }
        public double D_c
        {
            get 
            {
                // Fin collar diameter is the tube OD plus one fin thickness on each side for
                // tube-fin coils; every other type gets 0.
                HeatExchangerType testType = RawData.InputData.HXType;
                if (testType == HeatExchangerType.TubeFin)
                {
                    return 2 * FinThickness + TubeOD;
                }
                else
                {
                    return 0.0;
                }
            }
        }
        public int TotalTubes
        {
            get { return mCorrelationParameters.TotalTubes; }
        }
        public double PrimaryArea
        {
            // Tube outer surface left bare between fins: each tube's length is reduced by
            // FinThickness·FinDensity of itself, so with 0.0001 m fins at 500 per metre 5 % is
            // covered and 95 % of π·OD·L per tube remains.
            get { return Math.PI * TubeOD * (TubeLength - FinThickness * FinDensity * TubeLength) * TotalTubes; }
        }
      
        public double FinSurfaceArea
        {
            get
            {
                // Two faces per fin of the CoilWidth by CoilHeight cross-section minus the tube
                // holes, times the fin count FinDensity·TubeLength, plus a
                // 2·CoilWidth·FinThickness·TubeLength term.
                return (2.0 * ((CoilWidth * CoilHeight) - (Math.PI * Math.Pow(TubeOD, 2) * TotalTubes / 4)) * FinDensity * TubeLength) + (2 * CoilWidth * FinThickness * TubeLength);
                
            }
        }
        public double TubeArea
        {
            get { return mCorrelationParameters.TubeArea; }
        }
        public double D_h_air
        {
            // Hydraulic diameter in the 4·A_min·L/A form, with CoilWidth as the flow length and
            // the correlation inputs' TubeArea as the area.
            get { return 4 * MinimumFreeFlowArea * CoilWidth / TubeArea; }
            
        }
        public double LouverHeight
        {
            get { return RawData.InputData.FinData.LouverHeight; }
        }
        public double LouverPitch
        {
            get { return RawData.InputData.FinData.LouverPitch; }
        }
        public double FaceArea
        {
            get { return mCorrelationParameters.FaceArea; }
        }
        public double MinimumFreeFlowArea
        {
            get 
            { 
                return mCorrelationParameters.MinimumFreeFlowArea;
            }
        }
        #endregion ResultProperties
        #region Methods
        public void SetResultsData(HXCSRawData hxcr1)
        {
            RawData = hxcr1;
            // Must run before the dictionary is filled: the Reynolds numbers and D_h added below
            // read the correlation parameters it captures.
            InitializeCorrelationProperties();

            // Dictionary.Add throws on a duplicate key, so entries from a previous call are
            // removed first.
            ResultsDataDict.Clear();

            ResultsDataDict.Add(Convert.ToInt32(ResultsVariablesEnum.Air_DP), hxcr1.OutputData.OverallResults.AvgADP);
            // Average face velocity, volume flow rate over coil face area; for example 0.5 m³/s
            // over 0.25 m² gives 2 m/s.
            ResultsDataDict.Add(Convert.ToInt32(ResultsVariablesEnum.Avg_Velocity), hxcr1.OutputData.OverallResults.AirVolumeFlowRate / hxcr1.OutputData.OverallResults.CoilFaceArea);
            ResultsDataDict.Add(Convert.ToInt32(ResultsVariablesEnum.f_Factor), hxcr1.OutputData.OverallResults.AvgAirfFactor);
            ResultsDataDict.Add(Convert.ToInt32(ResultsVariablesEnum.j_Factor), hxcr1.OutputData.OverallResults.AvgAirjFactor);
            ResultsDataDict.Add(Convert.ToInt32(ResultsVariablesEnum.HorizontalSpacing), hxcr1.InputData.TubeFinGeometryData.TubeHorizontalSpacing);
            ResultsDataDict.Add(Convert.ToInt32(ResultsVariablesEnum.VerticalSpacing), hxcr1.InputData.TubeFinGeometryData.TubeVerticalSpacing);
            ResultsDataDict.Add(Convert.ToInt32(ResultsVariablesEnum.Fin_Pitch), FinPitch);
            ResultsDataDict.Add(Convert.ToInt32(ResultsVariablesEnum.FinThickness), hxcr1.InputData.FinData.FinThickness);
            ResultsDataDict.Add(Convert.ToInt32(ResultsVariablesEnum.AirSideHTC), hxcr1.OutputData.OverallResults.AvgAHTC);
            ResultsDataDict.Add(Convert.ToInt32(ResultsVariablesEnum.AirFlowRate), hxcr1.OutputData.OverallResults.AirVolumeFlowRate);
            ResultsDataDict.Add(Convert.ToInt32(ResultsVariablesEnum.TubeDiameter), hxcr1.InputData.TubeFinGeometryData.TubeOD);
            ResultsDataDict.Add(Convert.ToInt32(ResultsVariablesEnum.Re_OD_Core), Re_OD_Core);
            ResultsDataDict.Add(Convert.ToInt32(ResultsVariablesEnum.FinSpacing), FinSpacing);
            ResultsDataDict.Add(Convert.ToInt32(ResultsVariablesEnum.D_h), D_h_air);
            ResultsDataDict.Add(Convert.ToInt32(ResultsVariablesEnum.Re_D_h_Core), Re_D_h_Core);
            ResultsDataDict.Add(Convert.ToInt32(ResultsVariablesEnum.Re_D_c_Core), Re_D_c_Core);
            ResultsDataDict.Add(Convert.ToInt32(ResultsVariablesEnum.Re_Lp_Core), Re_Lp_Core);

            ResultsDataDict.Add(Convert.ToInt32(ResultsVariablesEnum.Re_D_c_Front), Re_D_c_Front);
            ResultsDataDict.Add(Convert.ToInt32(ResultsVariablesEnum.Re_D_h_Front), Re_D_h_Front);
            ResultsDataDict.Add(Convert.ToInt32(ResultsVariablesEnum.Re_OD_Front), Re_OD_Front);
            ResultsDataDict.Add(Convert.ToInt32(ResultsVariablesEnum.Re_Lp_Front), Re_Lp_Front);
        }
        private void InitializeCorrelationProperties()
        {
            HXSolver solver = null;
            // Cleared so a repeated call captures the new coil's air inputs instead of keeping the
            // earlier ones.
            mIsAirDataInitialized = false;
            // The solver is configured and run on the object returned by Clone rather than on
            // RawData.InputData itself.
            HXData data = RawData.InputData.Clone() as HXData;

            // Picks the solver class matching the coil type; any other type throws before the
            // solver runs, with RawData already replaced but the dictionary still holding the
            // previous entries.
            switch (data.HXType)
            {
                case HeatExchangerType.MicroChannel:
                case HeatExchangerType.MicroChannelSerpentine:
                    solver = new HXFMCSolver();
                    break;
                case HeatExchangerType.TubeFin:
                    solver = new HXFTFSolver();
                    break;
                case HeatExchangerType.WireFinTube:
                    solver = new HXFWTSolver();
                    break;
                default:
                    throw new ApplicationException("Unsupported Coil Type");
            }

            // Set the Air HTC delegate to the custom target
            data.HTCData.ACorrelationType = HXCorrelationTypes.Custom;
            // With the air correlation set to Custom, DummyAHTCTarget is handed to the solver as
            // its air HTC function, which is how the solver's air inputs reach this class.
            data.HTCData.ADelegate = new AirHTCDPExternalDelegate(DummyAHTCTarget);

            solver.SetCoilInputs(data);

            HXUpdateDelegate uDel = null;
            // No update callback is passed; the cancel callback reports true once the air inputs
            // are captured.
            HXCancelDelegate cDel = new HXCancelDelegate(this.TargetSolverCutOff);
            solver.SetUpdateDelegates(uDel, cDel);

            // The run's result is not kept; the run exists to trigger the air HTC callback.
            solver.Run();
        }
        private bool TargetSolverCutOff()
        {
            return mIsAirDataInitialized;
        }
        
        private double DummyAHTCTarget(AirHTCDPInputs AirData)
        {
            // Only the first call's inputs are kept; later calls just count.
            if (!mIsAirDataInitialized)
            {
                mCorrelationParameters = AirData;
                mIsAirDataInitialized = true;
            }
            mNCalls++;
            // Fixed 100.0 returned as the air HTC for every call, since only the inputs are
            // wanted.
            return 100.0;
        }
        #endregion Methods
        #region ResultsAnalDataFunctions
        public static string VariableName(int variable)
        {
            // The int is cast straight to the enum, so any value is accepted; named members not
            // listed below, and undefined values, go to the default branch.
            ResultsVariablesEnum VarType = (ResultsVariablesEnum)(variable);
            switch (VarType)
            {
                case ResultsVariablesEnum.Air_DP:
                    return "Pressure Drop";
                case ResultsVariablesEnum.Avg_Velocity:
                    return "Velocity";
                case ResultsVariablesEnum.f_Factor:
                    return "f-Factor";
                case ResultsVariablesEnum.Fin_Pitch:
                    return "Fin Pitch";
                case ResultsVariablesEnum.j_Factor:
                    return "j-Factor";
                case ResultsVariablesEnum.HorizontalSpacing:
                    return "Horizontal Spacing";
                case ResultsVariablesEnum.VerticalSpacing:
                    return "Vertical Spacing Spacing";
                case ResultsVariablesEnum.FinThickness:
                    return "Fin Thickness";
                case ResultsVariablesEnum.AirFlowRate:
                    return "Flowrate";
                case ResultsVariablesEnum.AirSideHTC:
                    return "Heat Transfer Coefficient";
                case ResultsVariablesEnum.Re_OD_Core:
                    return "Reynolds Number- Tube OD, Core Velocity";
                case ResultsVariablesEnum.FinSpacing:
                    return "FinSpacing";
                case ResultsVariablesEnum.Re_D_c_Core:
                    return "Reynolds Number- Fin Collar Diameter, Core Velocity";
                case ResultsVariablesEnum.Re_D_h_Core:
                    return "Reynolds Number- Hydraulic Diameter, Core Velocity";
                case ResultsVariablesEnum.Re_D_c_Front:
                    return "Reynolds Number- Fin Collar Diameter, Frontal Velocity";
                case ResultsVariablesEnum.Re_D_h_Front:
                    return "Reynolds Number- Hydraulic Diameter, Frontal Velocity";
                case ResultsVariablesEnum.Re_OD_Front:
                    return "Reynolds Number- Tube OD, Frontal Velocity";
                case ResultsVariablesEnum.Re_Lp_Core:
                    return "Reynolds Number- Louver Pitch, Core Velocity";
                case ResultsVariablesEnum.Re_Lp_Front:
                    return "Reynolds Number- Louver Pitch, Frontal Velocity";
                default:
                    // Enum.GetName returns the member name, or null when the value is not a
                    // defined member.
                    return Enum.GetName(typeof(ResultsVariablesEnum), variable);
            }
        }
        /// <summary>
        /// Calculate the default minimum free flow area
        /// </summary>
        /// <returns></returns>
        private double CalculateMinimumFreeFlowArea()
        {
           return 0.0;
}

        private double CalculateFaceArea()
        {
            double result;
            switch (RawData.InputData.HXType)
            {
                case HeatExchangerType.TubeFin:
                    // Tube length times the coil height NRows·VerticalSpacing, with
                    // VerticalSpacing read from dictionary key 7.
                    result = TubeLength * RawData.InputData.NRows * VerticalSpacing;
                    break;
                case HeatExchangerType.MicroChannel:
                case HeatExchangerType.MicroChannelSerpentine:
                    // Tube length times the span from the first to the last tube plus one tube
                    // height; 10 tubes at 0.01 m spacing with 0.002 m tubes and 0.5 m length give
                    // 0.5·(0.09+0.002) = 0.046 m².
                    result = TubeLength * ((RawData.InputData.MicrochannelGeometryData.NTubesPerBank - 1) * RawData.InputData.MicrochannelGeometryData.TubeVerticalSpacing + TubeHeight);
                    // For square-V louver fins the front tube cross area that HXAreas fills in
                    // replaces the value above.
                    if ((RawData.InputData.FinData.FinType) == (int)FinType.LouverSquareV)
                    {
                    double A_frontFinLouver = 0;
                    double A_frontTubeCross = 0;
                    double A_backFin = 0;
                    double A_backTube = 0;
                    HXAreas.GetMCSquareVFinLouverAreas(RawData.InputData, ref A_frontTubeCross, ref A_frontFinLouver, ref A_backTube, ref A_backFin);
                    result = A_frontTubeCross;
                    }     
                    break;
                case HeatExchangerType.WireFinTube:
                    result = RawData.InputData.GetCoilFaceArea();
                    break;
                default:
                    throw new System.ApplicationException("Property is not applicable to this type of coil.");
            }
            return result;
        }

        private double CalculateFinArea()
        {
            double result = 0.0;
            // Coil width across the columns, and the area of one tube hole π·OD²/4, both used by
            // the tube-fin cases.
            double totalWidth = RawData.InputData.NColumns * HorizontalSpacing;
            double tubeArea = Math.Pow(TubeOD, 2) / 4 * Math.PI;
            switch (RawData.InputData.HXType)
            {
                case HeatExchangerType.TubeFin:
                    // A HasHoles value that matches neither case leaves the result at 0.
                    switch ((FinDogHoles)RawData.InputData.FinData.HasHoles)
                    {
                        case FinDogHoles.DogHolesNo:
                            switch ((FinType)(RawData.InputData.FinData.FinType))
                            {
                                case FinType.Plain:
                                case FinType.SlitFin:
                                case FinType.LanceOffset:
                                    // Two faces per fin of width by height, minus one hole per
                                    // tube.
                                    result = 2 * Nfins * ((double)totalWidth * FinHeight - TotalTubes * tubeArea);
                                    break;
                                case FinType.Wavy:
                                case FinType.Louvered:
                                    throw new ApplicationException("Fin Area Property is not supported for Tube-Fin coils with this fin type");
                                case FinType.HxPlug:
                                    result = 0.0;
                                    break;
                                default:
                                    throw new ApplicationException("Fin Area Property is not supported for Tube-Fin coils with this fin type");
                            }
                            break;
                        case FinDogHoles.DogHolesYes:
                            switch ((FinType)RawData.InputData.FinData.FinType)
                            {
                                case FinType.Plain:
                                    // R_fin is the hypotenuse of half the vertical spacing and the
                                    // horizontal spacing; each fin face then loses half of
                                    // TotalTubes·(R_fin·OD + hole area).
                                    double R_fin = Math.Sqrt(Math.Pow(VerticalSpacing / 2, 2) + Math.Pow(HorizontalSpacing, 2));
                                    double plateTubeArea = R_fin * TubeOD + tubeArea;
                                    result = 2 * Nfins * (totalWidth * FinHeight - (0.5) * TotalTubes * plateTubeArea);
                                    break;
                                // it could be argued that we should calculate for all cases, but realistically there are no cases.
                                default:
                                    throw new ApplicationException("Fin Area Property is not supported for Tube-Fin coils with this fin type");
                            }
                            break;
                    }
                    break;
                case HeatExchangerType.MicroChannel:
                case HeatExchangerType.MicroChannelSerpentine:
                    // Counts NRows − 1 fin rows with two faces per fin; 500 fins, 0.008 m height,
                    // 0.02 m depth and 10 rows give 2·500·0.008·0.02·9 = 1.44 m².
                    result = (double)2 * Nfins * FinHeight * FinDepth * (RawData.InputData.NRows - 1);  
                    // Extended fins add two more fin rows' worth, 2·2·FinHeight·FinDepth·Nfins.
                    if(RawData.InputData.FinData.MCSHasExtendedFins == 1)
                    {
                        result = result + (2.0 * 2.0 * FinHeight * FinDepth * Nfins);
                    }
                    // Square-V louver fins replace the whole sum with the A_backFin area from
                    // HXAreas.
                    if ((RawData.InputData.FinData.FinType) == (int)FinType.LouverSquareV)
                    {
                    double A_frontFinLouver = 0;
                    double A_frontTubeCross = 0;
                    double A_backFin = 0;
                    double A_backTube = 0;
                    HXAreas.GetMCSquareVFinLouverAreas(RawData.InputData, ref A_frontTubeCross, ref A_frontFinLouver, ref A_backFin, ref A_backTube);
                    result = A_backFin;
                    }                    
                    break;
                case HeatExchangerType.WireFinTube:
                    result = 0.0;
                    break;
                default:
                    throw new ApplicationException("Property is not supported for this type of coil.");
            }
            
            return result;
        }

        private double CalculateFinDepth()
        {
            double result = 0.0;
            // Types without a case here, including TubeFin, return 0.
            switch (RawData.InputData.HXType)
            {
                case HeatExchangerType.MicroChannel:
                case HeatExchangerType.MicroChannelSerpentine:
                    switch ((FinType)RawData.InputData.FinData.FinType)
                    {
                        case FinType.SlitFin:
                            result = RawData.InputData.FinData.FinDepth;
                            break;
                        case FinType.Plain:
                            // Plain microchannel fins span every bank plus the gaps between banks;
                            // 2 banks of 0.02 m tubes at 0.025 m spacing give a 0.005 m gap and
                            // 2·0.02 + 0.005 = 0.045 m.
                            double N_banks = RawData.InputData.MicrochannelGeometryData.NBanks;
                            double tubeWidth = RawData.InputData.MicrochannelGeometryData.TubeWidth;
                            double bankHorizSpacing = RawData.InputData.MicrochannelGeometryData.BankHorizontalSpacing;
                            double gap = bankHorizSpacing - tubeWidth;
                            result = N_banks * tubeWidth + (N_banks - 1) * gap;
                            break;
                        case FinType.LouverSquareV:
                            result = RawData.InputData.FinData.FinDepth;
                            break;
                        default:
                            throw new ApplicationException("This type of microchannel fin type is not supported.");                       
                    }
                    
                    break;
                case HeatExchangerType.WireFinTube:
                    result = 0.0;
                    break;
            }

            return result;
        }

        private double CalculateFinHeight()
        {
            double result = 0.0;
            switch (RawData.InputData.HXType)
            {
                case HeatExchangerType.TubeFin:
                    // Tube-fin fin height is the stacked rows NRows·VerticalSpacing, with
                    // VerticalSpacing from dictionary key 7.
                    result = RawData.InputData.NRows * VerticalSpacing;
                    break;
                case HeatExchangerType.MicroChannel:
                case HeatExchangerType.MicroChannelSerpentine:
                    result = RawData.InputData.FinData.FinHeight;
                    break;
                case HeatExchangerType.WireFinTube:
                    result = 0.0;
                    break;
                default:
                    throw new ApplicationException("Property is not supported for this type of coil.");
            }
            return result;
        }
        #endregion
        public static String GetResultsVariableFormat(ResultsVariablesEnum rve)
        {
            // Returns "f5", the fixed-point format with five decimals, for every value of rve.
            return string.Format("f{0}", 5);
        }
    }
}
