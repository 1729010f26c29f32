using System;
using System.Diagnostics;
using System.Linq;
using MELTEREN.HX;

namespace MELTEREN.IXSATOR
{
    /// <summary>
    /// Solver settings passed to a coil solver. The class is marked Serializable and exposes a COM
    /// dual interface, so renaming or reordering public members changes what serialized settings
    /// and COM clients see.
    /// </summary>
    [Serializable, System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)]
    public class HXSolverParameters : ICloneable
    {
        private int mSolverType; // Various Coil Types supported
        // Solver Actions Flags

        public bool EnableConduction;
        private bool mEnablePortAirPropagation;
        private TraceLevel mTraceLevel;
        /// <summary>
        /// Default convergence tolerance on successive air-side passes. It is a field initializer,
        /// so every new instance starts at 1e-4 unless it is set.
        /// </summary>
        protected double mSuccessiveAirTolerance = 1e-4;
        protected bool mRunDimensionsOnly;
        protected bool mErrorOnOuterIterationLimit;
        protected bool mImplementMCHXSpeedUp;
        /// <summary>
        /// Default cap on outer iterations. Whether hitting the cap raises an error depends on
        /// ErrorOnOuterIterationLimit.
        /// </summary>
        private int mMaxOuterIterations = 200;
        private double mRefrigerantEnergyTolerance;
        private double mRefrigerantHydraulicTolerance;
        private bool mIgnoreBRITERIOPropsMixtureParameterWarning;
        protected bool mRunSecondLawCheck;
        private bool mUsePressureDropApproximation;
        public bool mBypassJTAValidation;

        /// <summary>
        /// Setting ErrorOnOuterIterationLimit to false matches the bool default, so a new instance
        /// does not raise an error at the outer iteration limit unless asked to.
        /// </summary>
        public HXSolverParameters()
        {
            ErrorOnOuterIterationLimit = false;
        }

        /// <summary>
        /// The setter accepts any int. Nothing here checks the value against a known coil type.
        /// </summary>
        public int SolverType
        {
            get { return mSolverType; }
            set { mSolverType = value; }
        }

        public bool EnablePortAirPropagation
        {
            get { return mEnablePortAirPropagation; }
            set { mEnablePortAirPropagation = value; }
        }

        public TraceLevel TracingLevel
        {
            get { return mTraceLevel; }
            set { mTraceLevel = value; }
        }

        public bool RunDimensionsOnly
        {
            get { return mRunDimensionsOnly; }
            set { mRunDimensionsOnly = value; }
        }

        public bool ErrorOnOuterIterationLimit
        {
            get { return mErrorOnOuterIterationLimit; }
            set { mErrorOnOuterIterationLimit = value; }
        }

        public double SuccessiveAirTolerance
        {
            get { return mSuccessiveAirTolerance; }
            set { mSuccessiveAirTolerance = value; }
        }

        public bool ImplementMCHXSpeedUp
        {
            get { return mImplementMCHXSpeedUp; }
            set { mImplementMCHXSpeedUp = value; }
        }

        public double RefrigerantEnergyTolerance
        {
            get { return mRefrigerantEnergyTolerance; }
            set { mRefrigerantEnergyTolerance = value; }
        }

        public double RefrigerantHydraulicTolerance
        {
            get { return mRefrigerantHydraulicTolerance; }
            set { mRefrigerantHydraulicTolerance = value; }
        }

        /// <summary>
        /// No lower bound is enforced. Zero or a negative value reaches the solver as given.
        /// </summary>
        public int MaxOuterIterations
        {
            get { return mMaxOuterIterations; }
            set { mMaxOuterIterations = value; }
        }

        public bool IgnoreBRITERIOPropsMixtureParameterWarning
        {
            get { return mIgnoreBRITERIOPropsMixtureParameterWarning; }
            set { mIgnoreBRITERIOPropsMixtureParameterWarning = value; }
        }

        public bool RunSecondLawCheck
        {
            get { return mRunSecondLawCheck; }
            set { mRunSecondLawCheck = value; }
        }

        public bool UsePressureDropApproximation
        {
            get { return mUsePressureDropApproximation; }
            set { mUsePressureDropApproximation = value; }
        }

        public bool BypassJTAValidation
        {
            get { return mBypassJTAValidation; }
            set { mBypassJTAValidation = value; }
        }

        /// <summary>
        /// Builds a new instance, so a solver can change its copy without touching the caller's
        /// settings. Every member copied here is a value type or an enum, so the copy shares no
        /// state with the source.
        /// </summary>
        public object Clone()
        {
            return new HXSolverParameters
                {
                    mSolverType = mSolverType,
                    mTraceLevel = mTraceLevel,
                    EnableConduction = EnableConduction,
                    EnablePortAirPropagation = EnablePortAirPropagation,
                    RunSecondLawCheck = RunSecondLawCheck,
                    ErrorOnOuterIterationLimit = ErrorOnOuterIterationLimit,
                    RunDimensionsOnly = RunDimensionsOnly,
                    ImplementMCHXSpeedUp = ImplementMCHXSpeedUp,
                    MaxOuterIterations = MaxOuterIterations,
                    IgnoreBRITERIOPropsMixtureParameterWarning = IgnoreBRITERIOPropsMixtureParameterWarning,
                    SuccessiveAirTolerance = SuccessiveAirTolerance,
                    RefrigerantEnergyTolerance = RefrigerantEnergyTolerance,
                    RefrigerantHydraulicTolerance = RefrigerantHydraulicTolerance,
                    UsePressureDropApproximation = UsePressureDropApproximation,
                    BypassJTAValidation = BypassJTAValidation,
                };
        }
    }

    /// <summary>
    /// Chooses how the air flow rate is given: per-face velocities, one fixed value, or fan curves.
    /// </summary>
    public enum AirFlowRateType
    {
        UseVelocities,
        UseFixedValue,
        UseFanCurves,
        // Other spellings callers use: user-specified velocities, and a fixed flow rate at the inlet air density
        UseUserSpecified = UseVelocities,
        InletDensity = UseFixedValue, SI = UseFixedValue
    }

    /// <summary>
    /// The first eight members take the implicit values 0 to 7. User1DTopBottomPolynomial is pinned
    /// at 16, leaving 8 to 15 free, so new members added before it do not shift its value.
    /// </summary>
    public enum AirVelocityDistribution
    {
        UserSpecifiedVelocities,
        UniformVelocities,
        ProportionalTopBottom,
        ProportionalBottomTop,
        ProportionalLeftRight,
        ProportionalRightLeft,
        PercentDifferenceTopBottom,
        PercentDifferenceBottomTop,
        // If this gives you problems, just change it to some other big enough number
        User1DTopBottomPolynomial = 16,        // This number specifies how many anchor points can be specified
        // for the velocity distribution. It must be a power of 2.
        Uniform = UniformVelocities
    }

    /// <summary>
    /// Every member has an explicit value. Together they form the contiguous range 0 to 31, with
    /// Unknown at -1 outside it. New properties should take 32 and up so existing values keep their
    /// meaning.
    /// </summary>
    public enum CorrelatedProperty
    {
        Unknown = -1,
        AirDP = 0,
        AirHTC = 1,
        RLDP = 2,
        RTPDP = 3,
        RVDP = 4,
        RLHTC = 5,
        RTPHTC = 6,
        RVHTC = 7,
        // Return Bends
        RLBendDP = 8,
        RTPBendDP = 9,
        RVBendDP = 10,
        // Something new for MicroChannel
        VoidFraction = 11,
        FinEfficiency = 12,
        GenericPressureDrop = 13,
        GenericHTC = 14,
        AirWetDP = 15,
        AirWetHTC = 16,

        /// <summary>
        /// The header groups below each take three consecutive values in liquid, two-phase, vapor
        /// order. For example, entry expansion uses 17, 18 and 19.
        /// </summary>
        RLHeaderEntryExpansionDP = 17,
        RTPHeaderEntryExpansionDP = 18,
        RVHeaderEntryExpansionDP = 19,
        // HeaderExitContractionDPTF is for standard tube and fin HXs. This was based on the micro channel correlations used.
        RLHeaderExitContractionDP = 20,
        RTPHeaderExitContractionDP = 21,
        RVHeaderExitContractionDP = 22,

        RLHeaderPortContractionDP = 23,
        RTPHeaderPortContractionDP = 24,
        RVHeaderPortContractionDP = 25,

        RLHeaderPortExpansionDP = 26,
        RTPHeaderPortExpansionDP = 27,
        RVHeaderPortExpansionDP = 28,

        RLHeaderFrictionDP = 29,
        RTPHeaderFrictionDP = 30,
        RVHeaderFrictionDP = 31
    }

    public enum CorrelationPolynomialInputType
    {
        Velocity,
        MassflowRate,
        MassFlux
    }

    // This enumeration defines the air-side dehumidification models available
    public enum DehumidificationMethod
    {
        NoWaterRetention,
        WaterRetention,
        EffectivenessModel,
        NoDehumidification
    }

    public enum FinCollarType
    {
        NoCollar,
        CollarsNotTouching,
        CollarsTouching
    }

    /// <summary>
    /// The values are pinned so that DogHolesNo is 0, the default value of this enum.
    /// </summary>
    public enum FinDogHoles
    {
        DogHolesYes = 1,
        DogHolesNo = 0,
        // Other spellings callers use
        CollarHoles = DogHolesYes, NoHoles = DogHolesNo
    }

    /// <summary>
    /// The values are explicit, so adding a fin type means appending 11 or higher. Otherwise stored
    /// fin types would read back as a different fin.
    /// </summary>
    public enum FinType
    {
        FlatPlateFins = 0,
        WavyHerringbone = 1,
        WavySmooth = 2,
        Louvered = 3,
        SlitFin = 4,
        WireFin = 5,
        Corrugated = 6,
        LouverSquareV = 7,
        WavySmoothLouvered = 8,
        BareTubes = 9,
        SpineFin = 10,
        // Other spellings the code uses for the fin types above
        Plain = FlatPlateFins, PlainFinOrPerforated = FlatPlateFins, Louver = Louvered, LouveredPlate = Louvered,
        Slit = SlitFin, SlitFins = SlitFin, Wavy = WavyHerringbone, HerringBoneWavy = WavyHerringbone,
        WavySmoothlouvered = WavySmoothLouvered, ConvexLouver = WavySmoothLouvered, BareTube = BareTubes, VSquarelouver = LouverSquareV,
        // Fin types with no counterpart above
        PlainWaveAxial = 11, PlainWaveLateral = 12, BrazedLouveredPlate = 13, MicroWindowed = 14, MultiPunch_Rectangle = 17,
        LanceOffset = 15, HxPlug = 16,
    }

    /// <summary>
    /// Names the pair of state variables used to fix a fluid state. The values are explicit, so new
    /// members must use unused numbers.
    /// </summary>
    public enum FluidStateParameter
    {
        SaturatedPx = 0,
        SaturatedTx = 1,
        SaturatedPDelta = 2,
        SaturatedTDelta = 3,

        SinglePhasePT = 4,
        MixturePTx = 5,
        PressureEnthalpy = 6,

        // for zeotropic mixtures
        SaturatedTActualT = 7,

        // Other spellings callers use: pressure and temperature, pressure and quality, temperature and quality
        T = SinglePhasePT,
        Quality = SaturatedPx,
        TQuality = SaturatedTx
    }

    /// <summary>
    /// The values are explicit and not in declaration order; for example, Vapor is 2 and
    /// Superheated is 5. A new state needs a number not yet taken, and 10 is the next free one.
    /// </summary>
    public enum FluidStates
    {
        Liquid = 0,         // Subsumes SinglePhase, Subcooled and SatLiquid
        SinglePhase = 4,
        Subcooled = 6,
        Superheated = 5,    // Subsumes SinglePhase, Superheatedand SatVapor
        Vapor = 2,
        TwoPhase = 1,       // Two phase, nothing in particular
        Saturated = 3,      // Subsumes Single-phase Saturated, also'SatLiquid' and 'SatVapor'
        SaturatedLiquid = 7,
        SaturatedVapor = 8, // x>1 or x<0
        SuperCritical = 9
    }

    // This enumeration is used for setting results that aren't values from the IHXHeaderData interfaces in the Result class.
    public enum HXCoilResultsFields
    {
        AvgADP,
        AvgRDP,
        OverallOutletSatDelta,
        HeatLoad,
        SensibleHeatRatio,
        CoilCost,
        CoilCostSimple,
        TubeMaterialVolume,
        FinMaterialVolume
    }

    // This enumeration is used for setting results and initial values that aren't values from the IHXData interfaces in the
    // Geometry and Specifications class.
    public enum HXDataFields
    {
        TubeBanks,
        TubesPerBank,
        TotalTubes,
        FinsPerInch,
        FinThickness,

        // Values properties for fin-and-tube coils start at 100
        TFTubeLength = 101,
        TFTubeVerticalSpacing,
        TFTubeHorizontalSpacing,
        TFTubeID,   //Actual tube wall ID as recieved from the database//
        TFTubeOD,   //Actual tube wall OD recieved from the database//
        TFTubeThickness,    //Tube thickness as recieved from the database//

        // Values properties for microchannel coils start at 200
        MCTubeLength = 201,
        MCTubeWidth,
        MCTubeHeight,
        MCTubeVerticalSpacing,
        MCBankHorizontalSpacing
    }

    public enum HXHeaderPosition
    {
        UnKnown = -1,
        Foreground = 0,
        Background = 1
    }

    // The list of available types of head-to-tube connections
    public enum HXInletTubeFlowType
    {
        IndividualTubes,    // Inlet header is directly
        UsingDistributor,   // There are a couple of small tubes between the inlet pipe and the tubes similar to what you'd see with a condenser
        UsingHeaders
    }

    public enum HXMCTubeConfiguration
    {
        StandardBanks,
        ArbitraryLayout
    }

    // This enumeration is defined in the Microchannel Coil Specification section on the Design Worksheets
    public enum HXMicrochannelPortType
    {
        RectangularPort,
        RectangularPortWithDhCS,
        CircularPort,
        DhCSSpecifiedPort,
        TriangularBaseHeightPort
    }

    /// <summary>
    /// The two directions have opposite signs, and Unknown is 0, the default value of the enum.
    /// </summary>
    public enum HXTubeDirection
    {
        Unknown = 0,
        InScreen = 1,
        OutScreen = -1
    }

    // This enumeration defines the known types of tube to header connections
    public enum HXTubeEndHeaderType
    {
        Unknown = -1,
        Inlet,
        Outlet,
        Intermediate,       // Both open
        PluggedUnused,      // Unused, place holder tube
        InletOutlet,        // Doesn't open right into the header, the tube just rests on it, need for modeling Brick heat pumps
        VirtualTube         // Tubes that don't exist but are used by particular types of solvers (e.g. the MicroChannel HX solver uses them at the ends of the serpentine circuits and Air-Conditioning Condensers)
    }

    // This enumeration defines the air flow configurations for wire fin coils
    public enum HXWireFinAirConfiguration
    {
        AllCross,       // All cross air
        TubeCross,      // Tubes cross air: Staggered pins
        WireCross       // Wires cross air: Inline pins
    }

    /// <summary>
    /// Unknown is pinned at 16, while TubeFin takes 0 and the rest count up to TubeInTube at 5. As
    /// a result, the default value of this enum is TubeFin, not Unknown.
    /// </summary>
    public enum HeatExchangerType
    {
        Unknown = 16,
        TubeFin = 0,
        MicroChannel,
        WireFinTube,
        MicroChannelSerpentine,
        FlatTubeFin,
        TubeInTube,
        // Other spellings callers use
        SerpillMicroChannel = MicroChannelSerpentine, FinTubeCrossFlow = TubeFin, MultiCircuitCrossFlow = MicroChannel,
        FinWireTubeCrossFlow = WireFinTube
    }

    /// <summary>
    /// The two connection directions are +1 and -1, opposite in sign.
    /// </summary>
    public enum JunctionTubeConnections
    {
        JunctionUpStreamTube = 1,           // The tube connected to the head being considered is upStream (in the direction away from the pinch tubes) from the head being considered
        JunctionDownStreamTube = -1         // The tube connected to the head being considered is downstream (in the direction toward the pinch tubes) from the head being considered -- by far the more common case
    }

    public enum MCFlowType
    {
        ParallelFlow = 0,
        Serpentine = 1
    };

    // This enumeration defines the known types of tube to header connections
    public enum StreamEndHeaderType
    {
        Inlet = 0,
        Outlet = 1,
        Intermediate = 2,
        Unknown = -1
    }

    public enum TFTubeType
    {
        RoundTube = 0,
        FlatTube = 1
    }

    public enum TubeConfiguration
    {
        Inline,
        StaggeredConvergent,
        StaggeredDivergent,
        StaggeredRowConvergent,
        StaggeredRowDivergent,
        StaggeredConvergentAlternatingRows, // The same as staggered, but every other line is offset by (-1) the vertical and horizontal tube spacings repectively
        ArbitraryLayout
    }

    // This enumeration is used to convention that is internal to the solver and obviates having to ask whether one tube
    //  end is on the same face as the other when it does not matter. It becomes important when connecting tubes to headers.
    public enum TubeConnectionType
    {
        NotConnected = -1,
        ScreenFront = 0,
        ScreenBack = 1
    }

    public enum TubeSurfaceType
    {
        Smooth,
        MicroFin
    }

    public enum TwoPhaseStateParameter
    {
        Pressure = 0,
        Temperature = 1
    }

    /// <summary>
    /// Coil input data. Initialize receives the exchanger type that HXType then reports.
    /// </summary>
    public interface IHXData
    {
        void Initialize(HeatExchangerType t);
        HeatExchangerType HXType { get; }
    }

    /// <summary>
    /// Coil results. ErrorCode and ErrorMessage describe a failed run, and Success reports whether
    /// the run succeeded.
    /// </summary>
    public interface IHXResults
    {
        void Initialize(HeatExchangerType t);
        HeatExchangerType HXType { get; }

        int ErrorCode { get; }
        string ErrorMessage { get; }
        bool Success();
    }

    // HXPASolvers
    public interface IHXSolver
    {
        void SetCoilInputs(IHXData coilInputs);
        IHXData CoilInputs { get; }

        object UserData { get; set; }

        IHXResults CoilResults { get; }

        IHXResults Run();

        TraceSwitch TraceDetails { get; set; }

        /// <summary>
        /// Supplies the progress-update callback and the cancel callback that the solver may use
        /// while it runs.
        /// </summary>
        void SetUpdateDelegates(HXUpdateDelegate updateDel, HXCancelDelegate cancel);

        Type SegmentType { get; set; }      // Makes the solver create the appropriate type of segment object
        Type TubeType { get; set; }         // Makes the solver create the appropriate type of tube object
    }
}
