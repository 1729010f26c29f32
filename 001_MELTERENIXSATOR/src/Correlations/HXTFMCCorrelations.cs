/*
 * Chooses, for one heat exchanger type, the air, refrigerant, fin efficiency, void fraction, bend
 * and header correlations, then evaluates them with each result scaled by a user factor. Callers
 * construct it with a coil type and run the Initialize methods. Each of those reads a
 * correlation-type setting and binds a delegate, a polynomial or a loaded interface instance into
 * fields. The Get methods then dispatch on the same setting, read again from the stored data
 * object, so factors, fixed values and user parameters come from that object at call time. Setup
 * errors show up either as false plus Message or as exceptions.
 */
#region using
using System;
using System.Collections;
using System.Collections.Generic;
using System.Diagnostics;
using System.Reflection;
using MELTEREN.Common;
using MELTEREN.HX;
#endregion

namespace MELTEREN.IXSATOR.Correlations
{
    /// <summary>
    /// Each instance serves one heat exchanger type for its whole life. The type chosen at
    /// construction decides which enum every integer built-in correlation code is cast to, so the
    /// same integer can select different methods for tube-fin and microchannel coils.
    /// </summary>
    public class HXTFMCCorrelations
    {
        //Constructor
        public HXTFMCCorrelations(HeatExchangerType hxType)
        {
            mIsInitialized = false;

            // Enum.IsDefined rejects integers cast to HeatExchangerType that have no named member,
            // for example (HeatExchangerType)99. Every later switch on mHXType therefore sees a
            // named value. A rejected type throws, and no instance is produced.
            if (!Enum.IsDefined(typeof(HeatExchangerType), hxType))
                throw new ApplicationException("Invalid heat exchanger type specified in correlations");

            mHXType = hxType;
            mIsInitialized = true;
        }

        #region Variables
        /// <summary>
        /// Set only by the constructor. The built-in assignment methods, InitializeBendDP and
        /// InitializeVoidFraction all branch on it to pick the enum and the method set for the coil
        /// family.
        /// </summary>
        HeatExchangerType mHXType;
        private bool mIsInitialized;
        private bool mIsHTCInitialized;
        private bool mIsDPInitialized;
        /// <summary>
        /// Reports only that the constructor's type check passed. It says nothing about whether any
        /// Initialize method has bound its correlations, so a true result does not make the Get
        /// methods usable.
        /// </summary>
        public  bool IsInitialized() { return mIsInitialized; }
        
        #region Delegates
        /// <summary>
        /// Matrix-filling delegates for built-in air HTC. One call writes a value into every tube
        /// and segment cell, and GetAirHTC or GetAirWetHTC then scale each cell by the group's
        /// factor.
        /// </summary>
        protected AirHTCAggregateDelegate mAHTCDelAggregate;
        protected AirWetHTCAggregateDelegate mAWetHTCDelAggregate;
        /// <summary>
        /// Per-phase refrigerant delegates used for BuiltIn and FixedValue choices. The L, TP and V
        /// prefixes match the liquid, two-phase and vapor branches that GetDPFromPhase selects by
        /// quality.
        /// </summary>
        protected RefrigerantHTCDPDelegate mRLHTCDelegate;
        protected RefrigerantHTCDPDelegate mRTPHTCDelegate;
        protected RefrigerantHTCDPDelegate mRVHTCDelegate;
        protected RefrigerantHTCDPDelegate mRLDPDelegate;
        protected RefrigerantHTCDPDelegate mRTPDPDelegate;
        protected RefrigerantHTCDPDelegate mRVDPDelegate;
        /// <summary>
        /// Bend delegates bound by InitializeBendDP. Only the built-in ones are assigned in this
        /// class; which of them are set depends on the coil type.
        /// </summary>
        protected RefrigerantHTCDPDelegate mRLBendDPDelegate;
        protected RefrigerantHTCDPDelegate mRTPBendDPDelegate;
        protected RefrigerantHTCDPDelegate mRVBendDPDelegate;
        /// <summary>
        /// Header delegates for four kinds of header loss, with one delegate per phase for each.
        /// Their factors come from the matching header data fields declared below them.
        /// </summary>
        protected RefrigerantHTCDPDelegate mRLHeaderContractionDPDelegate;
        protected RefrigerantHTCDPDelegate mRTPHeaderContractionDPDelegate;
        protected RefrigerantHTCDPDelegate mRVHeaderContractionDPDelegate;
        protected RefrigerantHTCDPDelegate mRLHeaderExpansionDPDelegate;
        protected RefrigerantHTCDPDelegate mRTPHeaderExpansionDPDelegate;
        protected RefrigerantHTCDPDelegate mRVHeaderExpansionDPDelegate;
        protected RefrigerantHTCDPDelegate mRLHeaderEntryExpansionDPDelegate;
        protected RefrigerantHTCDPDelegate mRTPHeaderEntryExpansionDPDelegate;
        protected RefrigerantHTCDPDelegate mRVHeaderEntryExpansionDPDelegate;
        protected RefrigerantHTCDPDelegate mRLHeaderExitContractionDPDelegate;
        protected RefrigerantHTCDPDelegate mRTPHeaderExitContractionDPDelegate;
        protected RefrigerantHTCDPDelegate mRVHeaderExitContractionDPDelegate;

        /// <summary>
        /// Data for the expansion, entry-expansion and exit-contraction header groups.
        /// InitializeAllHeaderDP stores them, and the header getters read the per-phase factors
        /// from them at each call.
        /// </summary>
        protected HXHTCDPData mHeaderExpansionDPData;
        protected HXHTCDPData mHeaderEntryExpansionDPData;
        protected HXHTCDPData mHeaderExitContractionDPData;

        /// <summary>
        /// Single-value air delegates that take the inputs plus the velocity matrix and return one
        /// number. GetAirDP and GetAirWetDP call the DP pair for the BuiltIn and FixedValue
        /// choices.
        /// </summary>
        protected AirHTCDPDelegate mADPDelegate;
        protected AirHTCDPDelegate mAHTCDelegate;
        protected AirHTCDPDelegate mAWetDPDelegate;
        protected AirHTCDPDelegate mAWetHTCDelegate;
        /// <summary>
        /// Bound by InitializeVoidFraction. GetVoidFraction calls it and multiplies the result by
        /// the void-fraction data's RTP factor.
        /// </summary>
        protected VoidFractionDelegate mVFDelegate;

        /// <summary>
        /// Configuration objects kept from the Initialize calls. The Get methods read correlation
        /// type, factor, fixed value and user parameters from them at every call, so the matching
        /// Initialize method must run first or those reads hit null.
        /// </summary>
        protected HXHTCDPData mHTCData;
        protected HXHTCDPData mDPData;
        protected HXHTCDPData mBendDPData;
        protected HXHTCDPData mVoidFractionData;
        protected HXHTCDPData mHeaderContractionDPData;
        protected HXHTCDPData mHeaderDPData;

        /// <summary>
        /// Polynomials copied from the data objects when a group's type is UserPolynomial. The
        /// getters evaluate them against mass flow, mass flux or air velocity instead of calling a
        /// delegate.
        /// </summary>
        protected CorrelationPolynomial mAHTCPolynomial;
        protected CorrelationPolynomial mRLHTCPolynomial;
        protected CorrelationPolynomial mRTPHTCPolynomial;
        protected CorrelationPolynomial mRVHTCPolynomial;
        protected CorrelationPolynomial mAWetHTCPolynomial;
        protected CorrelationPolynomial mADPPolynomial;
        protected CorrelationPolynomial mRLDPPolynomial;
        protected CorrelationPolynomial mRTPDPPolynomial;
        protected CorrelationPolynomial mRVDPPolynomial;
        protected CorrelationPolynomial mAWetDPPolynomial;

        /// <summary>
        /// Fin settings. The fixed value and the factor are read from here during each
        /// GetFinEfficiency call, not copied at initialization.
        /// </summary>
        protected HXFinData mFinData;

        protected FinEffAggregateDelegate mFinEfficincyDelAggregate;

        #endregion

        #region local variables
        /// <summary>
        /// Backing store for Message. LoadExternalCorrelation writes into it through ref, so when
        /// an Initialize method returns false after a failed external load, the reason is already
        /// here.
        /// </summary>
        private string mMessage = "";
        //stores required inputs from refcorrelations
        private Dictionary<CorrelatedProperty, List<RCorrelationInputNeeds>> mRefCorrelationInputNeeds = new Dictionary<CorrelatedProperty, List<RCorrelationInputNeeds>>();
        #endregion
        #endregion
        
        #region External Correlations
        /// <summary>
        /// Loaded interface instances, one field per group. mExternalRDP and mExternalRHTC are each
        /// reused for all three refrigerant phases. A later load replaces the field, but a delegate
        /// that has already been built keeps its own target, so liquid, two-phase and vapor can
        /// still come from different classes.
        /// </summary>
        protected IHXTFMCCorrelations mExternalRDP;
        protected IHXTFMCCorrelations mExternalRHTC;
        protected IHXTFMCCorrelations mExternalADP;
        protected IHXTFMCCorrelations mExternalAHTC;
        protected IHXTFMCCorrelations mExternalVF;
        protected IHXTFMCCorrelations mExternalAWetDP;
        protected IHXTFMCCorrelations mExternalAWetHTC;

        /// <summary>
        /// Instances created in-process for six built-in two-phase HTC members and six built-in
        /// two-phase DP members. These members are served by classes that implement the external
        /// interface rather than by static methods.
        /// </summary>
        protected IHXTFMCCorrelations mWielandRPTHTC;
        protected IHXTFMCCorrelations mWielandRTPDP;
        /// <summary>
        /// External air delegates take only the inputs object, with no velocity matrix. That is why
        /// GetAirHTC calls them once per cell, after loading that cell's velocity and indices into
        /// the inputs.
        /// </summary>
        protected AirHTCDPExternalDelegate mAHTCExternalDelegate;
        protected AirHTCDPExternalDelegate mADPExternalDelegate;
        protected AirHTCDPExternalDelegate mAWetHTCExternalDelegate;
        protected AirHTCDPExternalDelegate mAWetDPExternalDelegate;
        /// <summary>
        /// Refrigerant delegates for the External type, its refrigerant variant and the UserPlugin
        /// type. CalculateRefrigerantHTC and CalculateRefrigerantDP call these instead of the
        /// built-in fields for those types.
        /// </summary>
        protected RefrigerantHTCDPDelegate mRLHTCExternalDelegate;
        protected RefrigerantHTCDPDelegate mRLDPExternalDelegate;
        protected RefrigerantHTCDPDelegate mRTPHTCExternalDelegate;
        protected RefrigerantHTCDPDelegate mRTPDPExternalDelegate;
        protected RefrigerantHTCDPDelegate mRVHTCExternalDelegate;
        protected RefrigerantHTCDPDelegate mRVDPExternalDelegate;
        protected RefrigerantHTCDPDelegate mRLBendDPExternalDelegate;
        protected RefrigerantHTCDPDelegate mRTPBendDPExternalDelegate;
        protected RefrigerantHTCDPDelegate mRVBendDPExternalDelegate;
        #endregion

        #region Properties
        /// <summary>
        /// Holds the reason for the last false returned by an Initialize method. It is not cleared
        /// on success, so an earlier text can remain after a later call succeeds.
        /// </summary>
        public string Message { get { return mMessage; } set { mMessage = value; } }
        #endregion

        #region Initialization methods

        /// <summary>
        /// Returns false only when the external library fails to load. The other branches return
        /// true even when no method matched: a built-in code with no tagged method leaves
        /// mVFDelegate null, and unhandled types or coil types leave it unchanged. Only the RTP
        /// fields of vfData are read.
        /// </summary>
        public bool InitializeVoidFraction(HXHTCDPData vfData)
        {
            //Copy the void fraction data to a local variable
            mVoidFractionData = vfData;
            switch (mVoidFractionData.RTPCorrelationType)
            {

                case HXCorrelationTypes.BuiltIn:
                    {
                        switch (mHXType)
                        {

                            case HeatExchangerType.TubeFin:
                            case HeatExchangerType.WireFinTube:
                            case HeatExchangerType.FlatTubeFin:
                                {
                                    // The stored integer is cast to the tube-fin enum and used to
                                    // find, by attribute, a public method of RVFCorrelations
                                    // tagged with that enum type and value. A value that is tagged
                                    // on no method leaves mVFDelegate null rather than throwing.
                                    TFVoidFractionCorrelations tfvf = (TFVoidFractionCorrelations)vfData.RTPCorrelation;
                                    mVFDelegate = GetVoidFractionDelegate(typeof(TFVoidFractionCorrelations), (int)tfvf, typeof(RVFCorrelations));
                                } break;

                            case HeatExchangerType.MicroChannel:
                            case HeatExchangerType.MicroChannelSerpentine:
                                {
                                    // Microchannel and serpentine coils do the same lookup against
                                    // the microchannel enum and MCVFCorrelationsCode.
                                    MCVoidFractionCorrelations mcvf = (MCVoidFractionCorrelations)vfData.RTPCorrelation;
                                    mVFDelegate = GetVoidFractionDelegate(typeof(MCVoidFractionCorrelations), (int)mcvf, typeof(MCVFCorrelationsCode));
                                } break;
                        } //switch
                     } break;//case BuiltIn

                case HXCorrelationTypes.FixedValue:
                    // RVFFixedValue reads mVoidFractionData.RTPValue on every call, so it reflects
                    // whichever data object is currently stored.
                    mVFDelegate = new VoidFractionDelegate(RVFFixedValue);
                    break;

                case HXCorrelationTypes.External:
                    // This branch uses the overload that takes the first public class in the
                    // library implementing the interface, not a named class as the HTC and DP
                    // initializers do. Its error text lands in mMessage.
                    if (!LoadExternalCorrelation(mVoidFractionData.RefrigerantLibraryPath, ref mExternalVF, ref mMessage))
                        return false;

                    // The delegate captures the instance just loaded, so later reloads of
                    // mExternalVF do not redirect it.
                    mVFDelegate = new VoidFractionDelegate(mExternalVF.GetVoidFraction);
                    break;
            }


            return true;
        } //InitializeVoidFraction

        

        /// <summary>
        /// Indicates whether the correlation needs additional input like surface temperature, heat flux etc.
        /// </summary>
        public bool NeedsAdditionalInput(CorrelatedProperty property, RCorrelationInputNeeds reqdInput)
        {
            // True only when InitializeHTC registered the property and its list holds reqdInput.
            // Properties with no recorded needs are absent from the map and give false. All
            // properties give false before InitializeHTC runs.
            if (mRefCorrelationInputNeeds.ContainsKey(property))
            {
                if (mRefCorrelationInputNeeds[property].Contains(reqdInput))
                    return true;
                else
                    return false;
            }

            return false;
        }

        

        /// <summary>
        /// Always returns true. An unsupported built-in choice throws ArgumentException instead,
        /// and correlation types other than BuiltIn and FixedValue leave the delegate null.
        /// </summary>
        public bool InitializeFinEfficiency(HXFinData finData)
        {
            mFinData = finData;
            // Clearing first means a choice from an earlier call cannot survive a
            // re-initialization that selects something else.
            mFinEfficincyDelAggregate = null;      
            // FinEffCorrelationType is cast, so its numeric value must line up with the
            // HXCorrelationTypes members.
            switch ((HXCorrelationTypes)mFinData.FinEffCorrelationType)
            {

                case HXCorrelationTypes.BuiltIn:
                    {
                        switch (mHXType)
                        {

                            case HeatExchangerType.TubeFin:
                                // Tube-fin coils accept two fin-efficiency members. Any other
                                // value of the tube-fin enum throws ArgumentException naming
                                // FinEffCorrelation.
                                TFFinEfficiencyCorrelations tFinEff = (TFFinEfficiencyCorrelations)mFinData.FinEffCorrelation;
                                switch (tFinEff)
                                {

                                    case TFFinEfficiencyCorrelations.SchmidtFinEfficiency:
                                        mFinEfficincyDelAggregate = new FinEffAggregateDelegate(FinEfficiencyCorrelations.SchmidtFinEfficiency);
                                        break;


                                    case TFFinEfficiencyCorrelations.ARI410FinEfficiency:
                                        mFinEfficincyDelAggregate = new FinEffAggregateDelegate(FinEfficiencyCorrelations.ARI410FinEfficiency);
                                        break;

                                    default: throw new ArgumentException("Invalid fin efficiency correlation type specified.", "FinEffCorrelation");

                                } break;//case HeatExchangerType.TubeFin
                            case HeatExchangerType.FlatTubeFin:
                                // Flat tube-fin coils read the same tube-fin enum but accept only
                                // one of the two members that tube-fin accepts. The other one
                                // throws here.
                                TFFinEfficiencyCorrelations ftFinEff = (TFFinEfficiencyCorrelations)mFinData.FinEffCorrelation;
                                switch (ftFinEff)
                                {
                                    case TFFinEfficiencyCorrelations.SchmidtFinEfficiency:
                                        {
                                            mFinEfficincyDelAggregate = new FinEffAggregateDelegate(FinEfficiencyCorrelations.SchmidtFinEfficiency);
                                            break;
                                        }
                                    default: throw new ArgumentException("Invalid fin efficiency correlation type specified.", "FinEffCorrelation");

                                } break;//case HeatExchangerType.FlatTubeFin                            
                            case HeatExchangerType.MicroChannel:

                            case HeatExchangerType.MicroChannelSerpentine:
                                {
                                    // Microchannel and serpentine coils share one enum and two
                                    // methods from MCFinEfficiencyCorrelationsCode. Any other
                                    // member throws.
                                    MCFinEfficiencyCorrelations mcFinEff = (MCFinEfficiencyCorrelations)mFinData.FinEffCorrelation;
                                    switch (mcFinEff)
                                    {
                                        case MCFinEfficiencyCorrelations.ClassicFinEfficiency:
                                            mFinEfficincyDelAggregate = new FinEffAggregateDelegate(MCFinEfficiencyCorrelationsCode.ClassicMCFinEfficiency);
                                            break;

                                        case MCFinEfficiencyCorrelations.ChangWangFinEfficiency:
                                            mFinEfficincyDelAggregate = new FinEffAggregateDelegate(MCFinEfficiencyCorrelationsCode.ChangWangMCFinEfficiency);
                                            break;

                                        default: throw new ArgumentException("Invalid fin efficiency correlation type specified.", "FinEffCorrelation");

                                    } 
                                } break;

                            case HeatExchangerType.WireFinTube:
                                {
                                    // Wire-fin coils have a single valid member; anything else
                                    // throws ArgumentException.
                                    WTFinEfficiencyCorrelation wFinEff = (WTFinEfficiencyCorrelation)mFinData.FinEffCorrelation;
                                    if (wFinEff == WTFinEfficiencyCorrelation.HokeClausingWireFinEfficiency)
                                        mFinEfficincyDelAggregate = new FinEffAggregateDelegate(FinEfficiencyCorrelations.HokeClausingWireFinEff);
                                    else throw new ArgumentException("Invalid FinEff Correlation input type specified", "FinEffCorrelation");
                                }
                                break;

                        }//switch (mHXtype)
                    }break;//case HXCorrelationTypes.BuiltIn
                

                case HXCorrelationTypes.FixedValue:
                    // FinEfficiencyFixedValue fills the matrix from mFinData at call time, and
                    // GetFinEfficiency scales it afterwards.
                    mFinEfficincyDelAggregate = new FinEffAggregateDelegate(FinEfficiencyFixedValue);
                    break;
            }


            return true;
        }

        /// <summary>
        /// Binds dry air, wet air, then refrigerant liquid, two-phase and vapor HTC, in that order,
        /// and returns false at the first group that fails. Groups before the failure are already
        /// bound, and later ones keep their earlier state. Input-need recording runs only when all
        /// five succeed.
        /// </summary>
        public bool InitializeHTC(HXHTCDPData htcData)
        {
            mHTCData = htcData;

            switch (mHTCData.ACorrelationType)
            {
                case HXCorrelationTypes.BuiltIn:
                    // For tube-fin, an unknown member throws NotImplementedException. For flat
                    // tube-fin and microchannel, an unlisted member leaves the previous aggregate
                    // delegate in place.
                    AssignAirHTCBuiltIn(mHXType, mHTCData.ACorrelation);
                    break;

                case HXCorrelationTypes.FixedValue:
                    mAHTCDelegate = new AirHTCDPDelegate(AHTCFixedValue);
                    break;

                case HXCorrelationTypes.External:
                // Both external variants load a named class from AirLibraryPath. On failure the
                // reason is already in mMessage, and the method stops with false before touching
                // the wet or refrigerant groups.
                case HXCorrelationTypes.External_JacobiAir:
                    if (!LoadExternalCorrelation(mHTCData.AirLibraryPath, mHTCData.AirLibraryClassName, ref mExternalAHTC, ref mMessage))
                        return false;

                    mAHTCExternalDelegate = new AirHTCDPExternalDelegate(mExternalAHTC.GetAHTC);
                    break;

                case HXCorrelationTypes.UserPlugin:
                    // UserPlugin uses the delegate carried by the data object, stored unchanged.
                    mAHTCExternalDelegate = mHTCData.ADelegate;
                    break;

                case HXCorrelationTypes.UserPolynomial:
                    // A UserPolynomial choice without a polynomial is rejected here with a
                    // message, and the method returns false.
                    if (mHTCData.AUserPolynomial == null)
                    {
                        Message = "Undefined Air HTC user polynomial.";
                        return false;
                    }
                    mAHTCPolynomial = mHTCData.AUserPolynomial;
                    break;
                // Every other type, such as the point-list types or the refrigerant external
                // variant, is not valid for air HTC and fails the whole initialization.
                default:
                    Message = "Invalid Air HTC correlation type.";
                    return false;
            }//switch

            //Wet Air HTC Correlations
            switch (mHTCData.AWetCorrelationType)
            {
                case HXCorrelationTypes.BuiltIn:
                    // AssignAirWetHTCBuiltIn throws ApplicationException for any coil type other
                    // than tube-fin. A built-in wet choice on another coil therefore ends
                    // InitializeHTC with an exception rather than false.
                    AssignAirWetHTCBuiltIn(mHXType, mHTCData.AWetCorrelation);
                    break;

                case HXCorrelationTypes.FixedValue:
                    mAWetHTCDelegate = new AirHTCDPDelegate(AWetHTCFixedValue);
                    break;

                case HXCorrelationTypes.External:
                case HXCorrelationTypes.External_JacobiAir:
                    // Wet air uses its own instance field and library path, so dry and wet HTC may
                    // come from different libraries. Both are called through GetAHTC.
                    if (!LoadExternalCorrelation(mHTCData.AirWetLibraryPath, mHTCData.AirWetLibraryClassName, ref mExternalAWetHTC, ref mMessage))
                        return false;

                    mAWetHTCExternalDelegate = new AirHTCDPExternalDelegate(mExternalAWetHTC.GetAHTC);
                    break;

                case HXCorrelationTypes.UserPlugin:
                    mAWetHTCExternalDelegate = mHTCData.AWetDelegate;
                    break;

                case HXCorrelationTypes.UserPolynomial:
                    if (mHTCData.AWetUserPolynomial == null)
                    {
                        Message = "Undefined Wet Air HTC user polynomial.";
                        return false;
                    }
                    mAWetHTCPolynomial = mHTCData.AWetUserPolynomial;
                    break;
                default:

                    Message = "Invalid Wet Air HTC correlation type.";

                    return false;

            }//switch


            //REFRIGERANT HTC INITIALIZATION
            
            #region Liquid HTC

            switch (mHTCData.RLCorrelationType)
            {
                case HXCorrelationTypes.BuiltIn:
                    // AssignRLHTCBuiltIn throws ArgumentException on an unknown member for either
                    // coil family, so a bad liquid code ends InitializeHTC with an exception.
                    AssignRLHTCBuiltIn(mHXType, mHTCData.RLCorrelation);
                    break;

                case HXCorrelationTypes.FixedValue:
                    mRLHTCDelegate = new RefrigerantHTCDPDelegate(RLHTCFixedValue);
                    break;

                case HXCorrelationTypes.External:
                case HXCorrelationTypes.External_JacobiRefrig:
                    // The liquid, two-phase and vapor branches all load into mExternalRHTC. The
                    // delegate made just below captures the instance loaded here, so a later
                    // phase's load does not redirect it.
                    if (!LoadExternalCorrelation(mHTCData.RLLibraryPath, mHTCData.RLLibraryClassName, ref mExternalRHTC, ref mMessage))
                        return false;

                    mRLHTCExternalDelegate = new RefrigerantHTCDPDelegate(mExternalRHTC.GetRLHTC);
                    break;

                case HXCorrelationTypes.UserPlugin:
                    mRLHTCExternalDelegate = mHTCData.RLDelegate;
                    break;

                case HXCorrelationTypes.UserPolynomial:
                    if (mHTCData.RLUserPolynomial == null)
                    {
                        Message = "Undefined Refrigerant liquid HTC user polynomial.";
                        return false;
                    }
                    mRLHTCPolynomial = mHTCData.RLUserPolynomial;
                    break;

                default:
                    Message = "Invalid Refrigerant liquid HTC correlation type.";
                    return false;
            }//switch
            #endregion

            #region RTP HTC
            switch (mHTCData.RTPCorrelationType)
            {
                case HXCorrelationTypes.BuiltIn:
                    // Tube-fin family members not listed in AssignRTPHTCBuiltIn leave the delegate
                    // as it was. Microchannel members are found by attribute and become null when
                    // untagged.
                    AssignRTPHTCBuiltIn(mHXType, mHTCData.RTPCorrelation);
                    break;

                case HXCorrelationTypes.FixedValue:
                    mRTPHTCDelegate = new RefrigerantHTCDPDelegate(RTPHTCFixedValue);
                    break;

                case HXCorrelationTypes.External:
                case HXCorrelationTypes.External_JacobiRefrig:
                    if (!LoadExternalCorrelation(mHTCData.RTPLibraryPath, mHTCData.RTPLibraryClassName, ref mExternalRHTC, ref mMessage))
                        return false;

                    // Bound to GetRTPHTC of the instance loaded for this phase, which may be a
                    // different class from the liquid one.
                    mRTPHTCExternalDelegate = new RefrigerantHTCDPDelegate(mExternalRHTC.GetRTPHTC);
                    break;

                case HXCorrelationTypes.UserPlugin:
                    mRTPHTCExternalDelegate = mHTCData.RTPDelegate;
                    break;

                case HXCorrelationTypes.UserPolynomial:
                    if (mHTCData.RTPUserPolynomial == null)
                    {
                        Message = "Undefined Refrigerant two-phase HTC user polynomial.";
                        return false;
                    }
                    mRTPHTCPolynomial = mHTCData.RTPUserPolynomial;
                    break;
                default:
                    Message = "Invalid Refrigerant two-phase HTC correlation type.";
                    return false;
            }//switch
            #endregion

            #region RV HTC
            switch (mHTCData.RVCorrelationType)
            {
                case HXCorrelationTypes.BuiltIn:
                    // AssignRVHTCBuiltIn has no default case for either family, so an unlisted
                    // member leaves the previous vapor delegate.
                    AssignRVHTCBuiltIn(mHXType, mHTCData.RVCorrelation);
                    break;

                case HXCorrelationTypes.FixedValue:
                    mRVHTCDelegate = new RefrigerantHTCDPDelegate(RVHTCFixedValue);
                    break;

                case HXCorrelationTypes.External:
                case HXCorrelationTypes.External_JacobiRefrig:
                    if (!LoadExternalCorrelation(mHTCData.RVLibraryPath, mHTCData.RVLibraryClassName, ref mExternalRHTC, ref mMessage))
                        return false;

                    mRVHTCExternalDelegate = new RefrigerantHTCDPDelegate(mExternalRHTC.GetRVHTC);
                    break;

                case HXCorrelationTypes.UserPlugin:
                    mRVHTCExternalDelegate = mHTCData.RVDelegate;
                    break;
                case HXCorrelationTypes.UserPolynomial:
                    if (mHTCData.RVUserPolynomial == null)
                    {
                        Message = "Undefined Refrigerant vapor HTC user polynomial.";
                        return false;
                    }
                    mRVHTCPolynomial = mHTCData.RVUserPolynomial;
                    break;
                default:
                    Message = "Invalid Refrigerant vapor HTC correlation type.";
                    return false;
            }//switch
            #endregion

            // Each call checks the built-in and the external delegate of one phase and records the
            // input needs of whichever is set. The third slot is always null in these calls.
            CheckAttributeAndAdd(mRefCorrelationInputNeeds, CorrelatedProperty.RLHTC, mRLHTCDelegate, mRLHTCExternalDelegate, null);
            CheckAttributeAndAdd(mRefCorrelationInputNeeds, CorrelatedProperty.RTPHTC, mRTPHTCDelegate, mRTPHTCExternalDelegate, null);
            CheckAttributeAndAdd(mRefCorrelationInputNeeds, CorrelatedProperty.RVHTC, mRVHTCDelegate, mRVHTCExternalDelegate, null);

            return true;
        } //Func InitializeHTC    

        /// <summary>
        /// Collects required-input attributes from the target method of each non-null delegate and
        /// appends them to the property's list, creating the list on first need. For example, a
        /// built-in delegate with no needs plus an external one tagged with two needs gives a list
        /// of two. The list is only appended to, so a second InitializeHTC adds the same entries
        /// again. Contains answers the same either way.
        /// </summary>
        private void CheckAttributeAndAdd(Dictionary<CorrelatedProperty, List<RCorrelationInputNeeds>> dict, CorrelatedProperty property, RefrigerantHTCDPDelegate delegate1, RefrigerantHTCDPDelegate delegate2, RefrigerantHTCDPDelegate delegate3)
        {
            List<RefrigerantHTCDPDelegate> delegates = new List<RefrigerantHTCDPDelegate>();
            delegates.Add(delegate1);
            delegates.Add(delegate2);
            delegates.Add(delegate3);

            for (int i = 0; i < delegates.Count; i++)
            {
                if (delegates[i] != null)
                {
                    // delegates[i].Method is the method the delegate was built from, and its
                    // attributes decide the needs.
                    List<RCorrelationInputNeeds> inputNeeds = HXRCorrelationInputAttribute.GetRequiredInputs(delegates[i].Method);

                    // A key is created only when there is at least one need, so properties without
                    // needs stay absent and NeedsAdditionalInput returns false for them.
                    if (inputNeeds.Count > 0)
                    {
                        if (!dict.ContainsKey(property))
                            dict.Add(property, new List<RCorrelationInputNeeds>());

                        for (int j = 0; j < inputNeeds.Count; j++)
                        {
                            dict[property].Add(inputNeeds[j]);
                        }

                    }
                }

            }
        }

        //checks whether the specified correlations for dp and htc need refprops double phase calcs
        public bool IsHTCDPRefpropsRequired()
        {
            // Requires both InitializeDP and InitializeHTC to have run, since mDPData and mHTCData
            // are read directly. Example: DP liquid FixedValue, two-phase factor 0 and vapor
            // FixedValue make the DP flag true. HTC liquid BuiltIn with factor 1 makes the HTC
            // flag false, so the method returns true. The zero tests are exact, so a factor of
            // 0.0001 still counts as active.
            bool dpRLFixedOrFactor = (mDPData.RLCorrelationType == HXCorrelationTypes.FixedValue || mDPData.RLFactor == 0) ? true : false;
            bool dpRTPFixedOrFactor = (mDPData.RTPCorrelationType == HXCorrelationTypes.FixedValue || mDPData.RTPFactor == 0) ? true : false;
            bool dpRVFixedOrFactor = (mDPData.RVCorrelationType == HXCorrelationTypes.FixedValue || mDPData.RVFactor == 0) ? true : false;

            bool dpRadioousOfRefrigModels = (dpRLFixedOrFactor && dpRTPFixedOrFactor && dpRVFixedOrFactor) ? true : false;

            bool htcRLFixedOrFactor = (mHTCData.RLCorrelationType == HXCorrelationTypes.FixedValue || mHTCData.RLFactor == 0) ? true : false;
            bool htcRTPFixedOrFactor = (mHTCData.RTPCorrelationType == HXCorrelationTypes.FixedValue || mHTCData.RTPFactor == 0) ? true : false;
            bool htcRVFixedOrFactor = (mHTCData.RVCorrelationType == HXCorrelationTypes.FixedValue || mHTCData.RVFactor == 0) ? true : false;

            bool htcRadioousOfRefrigModels = (htcRLFixedOrFactor && htcRTPFixedOrFactor && htcRVFixedOrFactor) ? true : false;

            // Refrigerant property evaluations are needed when the DP models or the HTC models
            // include at least one phase that is neither a fixed value nor scaled by a zero factor.
            // Only when every DP phase and every HTC phase is fixed or zeroed does this return
            // false.
            return !dpRadioousOfRefrigModels || !htcRadioousOfRefrigModels; //refprops is needed unless both the dp and the htc models are all fixed or zero factor
        }


        /// <summary>
        /// Keeps no state. Each call loads a new instance by path and class name, asks it for a
        /// coil cost and drops the reference. A failed load is traced and yields 0, which callers
        /// cannot tell apart from a real zero cost.
        /// </summary>
        public double InitializeGetCostCorrelation(string costLibraryPath, string className, CoilCostInputs costInputs)
        {
            object instance;

            double coilcost = 0;

            IHXTFMCCorrelations costCorrelation = null;

            if (!ReflectionHelper.GetInterfaceInstance(costLibraryPath, className, typeof(IHXTFMCCorrelations), true, out instance))
            {
                Trace.WriteLine("InitializeGetCostCorrelation : Failed to load external cost correlation.");
                return 0;
            }
            
            costCorrelation = instance as IHXTFMCCorrelations;

            coilcost = costCorrelation.GetCoilCost(costInputs);

            costCorrelation = null;

            return coilcost;
        }

        /// <summary>
        /// Mirrors InitializeHTC for pressure drop: dry air, wet air, then liquid, two-phase and
        /// vapor, returning false at the first failing group. Unlike InitializeHTC, it records no
        /// input needs, so NeedsAdditionalInput never reports DP properties.
        /// </summary>
        public bool InitializeDP(HXHTCDPData dpData)
        {
            mDPData = dpData;

            switch (mDPData.ACorrelationType)
            {

                case HXCorrelationTypes.BuiltIn:
                    {
                        AssignAirDPBuiltIn(mHXType, mDPData.ACorrelation);
                    } break;//Built-in


                case HXCorrelationTypes.FixedValue:
                    {
                        mADPDelegate = new AirHTCDPDelegate(ADPFixedValue);
                    } break;//Fixed Value

                case HXCorrelationTypes.External:
                case HXCorrelationTypes.External_JacobiAir:
                    {
                        // Air DP external loads go to mExternalADP and are called through GetADP.
                        if (!LoadExternalCorrelation(mDPData.AirLibraryPath, mDPData.AirLibraryClassName, ref mExternalADP, ref mMessage))
                            return false;
                        
                        //let the delegate points to the external corerlation after the library is loaded.
                        mADPExternalDelegate = new AirHTCDPExternalDelegate(mExternalADP.GetADP);
                    } break;

                case HXCorrelationTypes.UserPlugin:
                    //use the external delegate from the user
                    mADPExternalDelegate = mDPData.ADelegate;
                    break;
                case HXCorrelationTypes.UserPolynomial:
                    {
                        if (mDPData.AUserPolynomial == null)
                        {
                            Message = "Undefined Air DP user polynomial.";
                            return false;
                        }

                        mADPPolynomial = mDPData.AUserPolynomial;
                    } break;

                default:
                    Message = "Invalid Air DP correlation type.";
                    return false;
            }



            //Wet Air DP Correlations
            switch (mDPData.AWetCorrelationType)
            {

                case HXCorrelationTypes.BuiltIn:
                    {
                        // Only tube-fin coils have built-in wet air DP. AssignAirWetDPBuiltIn
                        // throws ApplicationException for every other coil type.
                        AssignAirWetDPBuiltIn(mHXType, mDPData.AWetCorrelation);
                    } break;//Built-in


                case HXCorrelationTypes.FixedValue:
                    {
                        mAWetDPDelegate = new AirHTCDPDelegate(AWetDPFixedValue);
                    } break;//Fixed Value

                case HXCorrelationTypes.External:
                case HXCorrelationTypes.External_JacobiAir:
                    {
                        if (!LoadExternalCorrelation(mDPData.AirWetLibraryPath, mDPData.AirWetLibraryClassName, ref mExternalAWetDP, ref mMessage))
                            return false;

                        //let the delegate points to the external corerlation after the library is loaded.
                        mAWetDPExternalDelegate = new AirHTCDPExternalDelegate(mExternalAWetDP.GetADP);
                    } break;

                case HXCorrelationTypes.UserPlugin:
                    //use the external delegate from the user
                    mAWetDPExternalDelegate = mDPData.AWetDelegate;
                    break;
                case HXCorrelationTypes.UserPolynomial:
                    {
                        if (mDPData.AWetUserPolynomial == null)
                        {
                            Message = "Undefined Wet Air DP user polynomial.";
                            return false;
                        }

                        mAWetDPPolynomial = mDPData.AWetUserPolynomial;
                    } break;

                default:
                    Message = "Invalid Wet Air DP correlation type.";
                    return false;

            }//switch


            //Liquid Refrigerant DP
            #region Liquid refrigerant dp
            switch (mDPData.RLCorrelationType)
            {

                case HXCorrelationTypes.BuiltIn:
                    // Tube-fin family liquid DP is resolved by attribute in RLDPCorrelations and
                    // may become null. Microchannel uses an explicit switch.
                    AssignRLDPBuiltIn(mHXType, mDPData.RLCorrelation);
                    break;

                case HXCorrelationTypes.FixedValue:
                    {
                        mRLDPDelegate = new RefrigerantHTCDPDelegate(RLDPFixedValue);
                    } break;

                case HXCorrelationTypes.External:
                case HXCorrelationTypes.External_JacobiRefrig:
                    {
                        // All three refrigerant DP phases load into mExternalRDP. Each delegate
                        // keeps the instance that was loaded for its own phase.
                        if (!LoadExternalCorrelation(mDPData.RLLibraryPath, mDPData.RLLibraryClassName, ref mExternalRDP, ref mMessage))
                            return false;

                        //let the delegate to point to the external correlation after the library is loaded.
                        mRLDPExternalDelegate = new RefrigerantHTCDPDelegate(mExternalRDP.GetRLDP);
                    } break;

                case HXCorrelationTypes.UserPlugin:
                    {
                        //use the external delegate from the user
                        mRLDPExternalDelegate = mDPData.RLDelegate;
                    } break;

                case HXCorrelationTypes.UserPolynomial:
                    {
                        if (mDPData.RLUserPolynomial == null)
                        {
                            Message = "Undefined Refrigerant liquid DP user polynomial.";
                            return false;
                        }

                        mRLDPPolynomial = mDPData.RLUserPolynomial;
                        break;
                    }

                default:
                    Message = "Invalid Refrigerant liquid DP correlation type.";
                    return false;
            }//switch

            #endregion

            #region Two-Phase Refrigerant dp
            switch (mDPData.RTPCorrelationType)
            {

                case HXCorrelationTypes.BuiltIn:
                    // Tube-fin family two-phase DP throws on an unlisted member. The microchannel
                    // switch has no default and leaves the delegate unchanged.
                    AssignRTPDPBuiltIn(mHXType, mDPData.RTPCorrelation);
                    break;
                case HXCorrelationTypes.FixedValue:
                    {
                        mRTPDPDelegate = new RefrigerantHTCDPDelegate(RTPDPFixedValue);
                    } break;

                case HXCorrelationTypes.External:
                case HXCorrelationTypes.External_JacobiRefrig:
                    {
                        if (!LoadExternalCorrelation(mDPData.RTPLibraryPath, mDPData.RTPLibraryClassName, ref mExternalRDP, ref mMessage))
                            return false;

                        //let the delegate points to the external correlation after the library is loaded.
                        mRTPDPExternalDelegate = new RefrigerantHTCDPDelegate(mExternalRDP.GetRTPDP);
                    } break;

                case HXCorrelationTypes.UserPlugin:
                    {
                        //use the external delegate from the user
                        mRTPDPExternalDelegate = mDPData.RTPDelegate;
                    } break;

                case HXCorrelationTypes.UserPolynomial:
                    {
                        if (mDPData.RTPUserPolynomial == null)
                        {
                            Message = "Undefined Refrigerant two-phase DP user polynomial.";
                            return false;
                        }

                        mRTPDPPolynomial = mDPData.RTPUserPolynomial;
                        break;
                    }

                default:
                    Message = "Invalid Refrigerant twophase DP correlation type.";
                    return false;
            }//switch
            #endregion

            #region Vapor Phase DP
            switch (mDPData.RVCorrelationType)
            {

                case HXCorrelationTypes.BuiltIn:
                    // Vapor DP for both families keeps the previous delegate on an unlisted
                    // member, and several vapor members reuse liquid single-phase methods.
                    AssignRVDPBuiltIn(mHXType, mDPData.RVCorrelation);
                    break;

                case HXCorrelationTypes.FixedValue:
                    {
                        mRVDPDelegate = new RefrigerantHTCDPDelegate(RVDPFixedValue);
                    } break;

                case HXCorrelationTypes.External:
                case HXCorrelationTypes.External_JacobiRefrig:
                    {
                        if (!LoadExternalCorrelation(mDPData.RVLibraryPath, mDPData.RVLibraryClassName, ref mExternalRDP, ref mMessage))
                            return false;

                        //let the delegate points to the external correlation after the library is loaded.
                        mRVDPExternalDelegate = new RefrigerantHTCDPDelegate(mExternalRDP.GetRVDP);
                    } break;

                case HXCorrelationTypes.UserPlugin:
                    {
                        //use external delegate from the user
                        mRVDPExternalDelegate = mDPData.RVDelegate;
                    } break;

                case HXCorrelationTypes.UserPolynomial:
                    {
                        if (mDPData.RVUserPolynomial == null)
                        {
                            Message = "Undefined Refrigerant vapor DP user polynomial.";
                            return false;
                        }

                        mRVDPPolynomial = mDPData.RVUserPolynomial;
                        break;
                    }

                default:
                    Message = "Invalid Refrigerant vapor DP correlation type.";
                    return false;
            }//switch
            #endregion

            return true;
        } //bool InitializeDP

        /// <summary>
        /// Always returns true. Only the two-phase correlation code is read here. The phase
        /// correlation types and factors in bendDPData are read later by the bend getters. Coil
        /// types other than the three handled below bind no bend delegates.
        /// </summary>
        public bool InitializeBendDP(HXHTCDPData bendDPData)
        {
            mBendDPData = bendDPData;

            // Tube-fin and wire-fin coils use one single-phase bend method for both liquid and
            // vapor, and choose the two-phase method from the enum. An unlisted member leaves the
            // two-phase delegate as it was, which is null on a first call.
            if (mHXType == HeatExchangerType.TubeFin || mHXType == HeatExchangerType.WireFinTube)
            {
                mRLBendDPDelegate = new RefrigerantHTCDPDelegate(RSinglePhaseBendDP.ItoBendDP);
                mRVBendDPDelegate = new RefrigerantHTCDPDelegate(RSinglePhaseBendDP.ItoBendDP);


                switch ((TFRTPBendDPCorrelations)mBendDPData.RTPCorrelation)
                {
                    case TFRTPBendDPCorrelations.Geary:
                        mRTPBendDPDelegate = new RefrigerantHTCDPDelegate(RTwoPhaseBendDP.GearyBendDP);
                        break;

                    case TFRTPBendDPCorrelations.ChenWangLinR410A:
                        mRTPBendDPDelegate = new RefrigerantHTCDPDelegate(RTwoPhaseBendDP.ChenWangLinR410ABendDP);
                        break;

                    default:
                        break;
                }//switch

            }//if (mHXType == HeatExchangerType.TubeFin || mHXType == HeatExchangerType.WireFinTube)

            // Serpentine microchannel coils get fixed methods for all three phases and ignore the
            // two-phase code in the data.
            if (mHXType == HeatExchangerType.MicroChannelSerpentine)
            {
                mRLBendDPDelegate = new RefrigerantHTCDPDelegate(RSinglePhaseBendDP.ItoBendDP);
                mRVBendDPDelegate = new RefrigerantHTCDPDelegate(RSinglePhaseBendDP.ItoBendDP);
                mRTPBendDPDelegate = new RefrigerantHTCDPDelegate(RTwoPhaseBendDP.ChenHuangWangBendDP);

            }


            return true;
        } //bool InitializeBendDP

        /// <summary>
        /// The data supplies only the per-phase factors used by the contraction getters; the three
        /// methods are fixed whatever it contains. InitializeAllHeaderDP binds the same three when
        /// given contraction data.
        /// </summary>
        public bool InitializeHeaderContractionDP(HXHTCDPData headerContracDP)
        //initializing function that creates a delegate to access the header contraction dp
        {
            mHeaderContractionDPData = headerContracDP;
            mRLHeaderContractionDPDelegate = new RefrigerantHTCDPDelegate(RSinglePhaseHeaderDP.YinBullardHrnjak1PhaseContractionDP);
            mRVHeaderContractionDPDelegate = new RefrigerantHTCDPDelegate(RSinglePhaseHeaderDP.YinBullardHrnjak1PhaseContractionDP);
            mRTPHeaderContractionDPDelegate = new RefrigerantHTCDPDelegate(RTwoPhaseHeaderDP.Coleman2PhaseContractionDP);
            return true;
        }//end bool InitializeHeaderContractionDP


        private void AssignHeaderDPDelegate(HXCorrelationTypes corrType, int correlation, List<int> builtInList, RefrigerantHTCDPDelegate deleg, ref RefrigerantHTCDPDelegate inDelegate)
        {
            switch (corrType)
            {
                case HXCorrelationTypes.BuiltIn:
                    break;

                default:
                    throw new ArgumentException("This type of correlations is not supported for header pressure drop");
            }
        }

        /// <summary>
        /// Picks a phase from quality and returns that phase's scaled DP. Quality at or below 0
        /// counts as liquid and at or above 1 as vapor. So -0.1 goes to GetRLDP, 1.2 to GetRVDP and
        /// 0.5 to GetRTPDP, and each getter applies its own factor.
        /// </summary>
        public static double GetDPFromPhase(HXTFMCCorrelations corrs, RefrigerantHTCDPInputs inputs, double quality)
        {
            if (quality <= 0.0) //liquid
                return corrs.GetRLDP(inputs);
            else if (quality >= 1.0) //vapor
                return corrs.GetRVDP(inputs);
            else //two-phase
                return corrs.GetRTPDP(inputs);
               
        }

        /// <summary>
        /// Same quality split for header entry expansion. It needs InitializeAllHeaderDP to have
        /// received entry-expansion data; otherwise the delegates and data are null.
        /// </summary>
        public static double GetHeaderEntryExpansionDP(HXTFMCCorrelations corrs, RefrigerantHTCDPInputs inputs, double quality)
        {
            if (quality <= 0.0) //liquid
                return corrs.GetRLHeaderEntryExpansionDP(inputs);
            else if (quality >= 1.0) //vapor
                return corrs.GetRVHeaderEntryExpansionDP(inputs);
            else //two-phase
                return corrs.GetRTPHeaderEntryExpansionDP(inputs);
        }

        /// <summary>
        /// Same quality split for header exit contraction; for example, a quality of exactly 0.0
        /// selects the liquid delegate.
        /// </summary>
        public static double GetHeaderExitContractionDP(HXTFMCCorrelations corrs, RefrigerantHTCDPInputs inputs, double quality)
        {
            if (quality <= 0.0) //liquid
                return corrs.GetRLHeaderExitContractionDP(inputs);
            else if (quality >= 1.0) //vapor
                return corrs.GetRVHeaderExitContractionDP(inputs);
            else //two-phase
                return corrs.GetRTPHeaderExitContractionDP(inputs);
        }

        /// <summary>
        /// Each group is set only when its argument is non-null, so a null argument leaves that
        /// group's earlier data and delegates untouched. The method returns true, though the
        /// expansion group can throw ArgumentException.
        /// </summary>
        public bool InitializeAllHeaderDP(HXHTCDPData hdrContraction, HXHTCDPData hdrExpansion, HXHTCDPData hdrExitContraction, HXHTCDPData hdrEntryExpansion)
        {
            if (hdrContraction != null)
            {
                mHeaderContractionDPData = hdrContraction;
                mRLHeaderContractionDPDelegate = new RefrigerantHTCDPDelegate(RSinglePhaseHeaderDP.YinBullardHrnjak1PhaseContractionDP);
                mRVHeaderContractionDPDelegate = new RefrigerantHTCDPDelegate(RSinglePhaseHeaderDP.YinBullardHrnjak1PhaseContractionDP);
                mRTPHeaderContractionDPDelegate = new RefrigerantHTCDPDelegate(RTwoPhaseHeaderDP.Coleman2PhaseContractionDP);
            }
            
            if (hdrExpansion != null)
            {
                mHeaderExpansionDPData = hdrExpansion;
                // Each phase's correlation type is passed to AssignHeaderDPDelegate, which throws
                // ArgumentException for any type other than BuiltIn.
                AssignHeaderDPDelegate(mHeaderExpansionDPData.RLCorrelationType, mHeaderExpansionDPData.RLCorrelation, null, mHeaderExpansionDPData.RLDelegate, ref mRLHeaderExpansionDPDelegate);
                AssignHeaderDPDelegate(mHeaderExpansionDPData.RTPCorrelationType, mHeaderExpansionDPData.RTPCorrelation, null, mHeaderExpansionDPData.RTPDelegate, ref mRTPHeaderExpansionDPDelegate);
                AssignHeaderDPDelegate(mHeaderExpansionDPData.RVCorrelationType, mHeaderExpansionDPData.RVCorrelation, null, mHeaderExpansionDPData.RVDelegate, ref mRVHeaderExpansionDPDelegate);
            }
            
            if (hdrExitContraction != null)
            {
                mHeaderExitContractionDPData = hdrExitContraction;
                // Exit contraction looks up each phase by its own enum type but always in
                // MCRLHeaderExpContDP. A code with no tagged method there gives a null delegate.
                mRLHeaderExitContractionDPDelegate = GetHTCDPDelegate(typeof(MCRLHExitContractionDPCorrelation), mHeaderExitContractionDPData.RLCorrelation, typeof(MCRLHeaderExpContDP));
                mRTPHeaderExitContractionDPDelegate = GetHTCDPDelegate(typeof(MCRTPHExitContractionDPCorrelation), mHeaderExitContractionDPData.RTPCorrelation, typeof(MCRLHeaderExpContDP));
                mRVHeaderExitContractionDPDelegate = GetHTCDPDelegate(typeof(MCRVHExitContractionDPCorrelation), mHeaderExitContractionDPData.RVCorrelation, typeof(MCRLHeaderExpContDP));
            }
            
            if (hdrEntryExpansion != null)
            {
                mHeaderEntryExpansionDPData = hdrEntryExpansion;
                // Entry expansion does the same lookup in the same class, using the
                // entry-expansion enums.
                mRLHeaderEntryExpansionDPDelegate = GetHTCDPDelegate(typeof(MCRLHEntryExpansionDPCorrelation), mHeaderEntryExpansionDPData.RLCorrelation, typeof(MCRLHeaderExpContDP));
                mRTPHeaderEntryExpansionDPDelegate = GetHTCDPDelegate(typeof(MCRTPHEntryExpansionDPCorrelation), mHeaderEntryExpansionDPData.RTPCorrelation, typeof(MCRLHeaderExpContDP));
                mRVHeaderEntryExpansionDPDelegate = GetHTCDPDelegate(typeof(MCRVHEntryExpansionDPCorrelation), mHeaderEntryExpansionDPData.RVCorrelation, typeof(MCRLHeaderExpContDP));
            }
            return true;
        } //end bool InitializeHeaderHeaderDP
            
            #endregion

        #region Hard-coded delegates
        //Fixed Values
        private void FinEfficiencyFixedValue(FinEfficiencyInputs inFin, Double[,] inHTCAir, Double[,] outFinEff)
        {
            // Ignores the inputs and the air HTC matrix and writes the fixed value into every
            // cell. GetFinEfficiency then scales it, so a fixed value of 0.85 with factor 1.0
            // gives 0.85 everywhere. The loops run from 0 up to GetLength, so the matrix must be
            // zero-based.
            int ndRow = outFinEff.GetLength(0);
            int ndColumn = outFinEff.GetLength(1);

            for (int i = 0; i < ndRow; i++)
                for (int j = 0; j < ndColumn; j++)
                    outFinEff[i, j] = mFinData.FinEffFixedValue;
        }//FinEfficiencyFixedvalue

        private double RLHTCFixedValue(RefrigerantHTCDPInputs inputs)
        {
            // The fixed-value refrigerant delegates ignore their inputs and read the stored data
            // object at call time.
            return mHTCData.RLValue;
        }//RLHTCFixedValue


        private double RTPHTCFixedValue(RefrigerantHTCDPInputs inputs)
        {
            return mHTCData.RTPValue;
        }//RTPHTCFixedValue


        private double RVHTCFixedValue(RefrigerantHTCDPInputs inputs)
        {
            return mHTCData.RVValue;
        }//RVHTCFixedValue


        /// <summary>
        /// Besides returning AValue, it writes a j factor into inputs.CalculatedjFactor.
        /// CorrelationUtilities.GetAirjFromHTC computes it from that value and the velocities, so
        /// callers reading that output field get a value even for a fixed HTC.
        /// </summary>
        private double AHTCFixedValue(AirHTCDPInputs inputs, double[,] vel)
        {
            //Copy jFactor to the CalculatedjFactor field for output
            inputs.CalculatedjFactor = CorrelationUtilities.GetAirjFromHTC(inputs, vel, mHTCData.AValue);
            return mHTCData.AValue;
        }//AHTCfixedvalue

        /// <summary>
        /// Wet counterpart, using AWetValue for both the j factor and the return value.
        /// </summary>
        private double AWetHTCFixedValue(AirHTCDPInputs inputs, double[,] vel)
        {
            //Copy jFactor to the CalculatedjFactor field for output
            inputs.CalculatedjFactor = CorrelationUtilities.GetAirjFromHTC(inputs, vel, mHTCData.AWetValue);
            return mHTCData.AWetValue;
        }//AWetHTCfixedvalue

        private double RLDPFixedValue(RefrigerantHTCDPInputs inputs)
        {
            return mDPData.RLValue;
        }//RLDPFixedValue

        private double RTPDPFixedValue(RefrigerantHTCDPInputs inputs)
        {
            return mDPData.RTPValue;
        }//RTPDPFixedValue

        private double RVDPFixedValue(RefrigerantHTCDPInputs inputs)
        {
            return mDPData.RVValue;
        }//RVDPFixedValue

        /// <summary>
        /// Same idea for DP: the f factor derived from the fixed DP and the velocities goes into
        /// inputs.CalculatedfFactor. AValue is then returned unscaled, and GetAirDP applies the
        /// factor afterwards.
        /// </summary>
        private double ADPFixedValue(AirHTCDPInputs inputs, double[,] velocity)
        {
            //Copy fFactor to the CalculatedfFactor field for output            
            inputs.CalculatedfFactor = CorrelationUtilities.GetAirfFromDP(inputs, velocity, mDPData.AValue);
            return mDPData.AValue;
        }//ADPFixedValue

        private double AWetDPFixedValue(AirHTCDPInputs inputs, double[,] velocity)
        {
            //Copy fFactor to the CalculatedfFactor field for output            
            inputs.CalculatedfFactor = CorrelationUtilities.GetAirfFromDP(inputs, velocity, mDPData.AWetValue);
            return mDPData.AWetValue;
        } //AWetDPFixedvalue

        /// <summary>
        /// Returns the fixed two-phase value. GetVoidFraction multiplies it by RTPFactor, so 0.8
        /// with factor 1.0 gives 0.8.
        /// </summary>
        private double RVFFixedValue(VoidFractionInputs inputs)
        {
            return mVoidFractionData.RTPValue;
        }

        #endregion
        #region Support Methods
        /// <summary>
        /// Static test on raw integers. For hxType 1 or 3, only codes 3 and 4 need tube wall data;
        /// for hxType 0, codes 4 through 11 do; any other hxType gives false. For example,
        /// NeedTWall(6, 0) is true while NeedTWall(6, 1) is false.
        /// </summary>
        public static bool NeedTWall(Int32 corrEnum, Int32 hxType)
        {
            switch (hxType)
            {
                case 1://WireFinTube
                case 3://microchannel
                    switch (corrEnum)
                    {
                        case 3:	//ICF2281510Romero
                        case 4:	//ICF2281510WireFinDuct1
                            return true;

                        default:
                            return false;
                    }//switch (corrEnum)
                case 0://Tube-Fin
                    switch (corrEnum)
                    {
                        case 4://ShahTFCondGen
                        case 5://ShahTFEvapGen
                        case 6://SchlagerTFRTPHTC
                        case 7://SchlagerMicrofinTFRTPHTC
                        case 8://Kandlikar
                        case 9://GungerWinterton
                        case 10://Dobson
                        case 11://Cavallini
                            return true;//Correlations requiring tube wall properties information

                        default:
                            return false;
                    }//switch (corrEnum)
                default:
                    return false;
            }//switch (hxType)
        }//NeedTWall

        /// <summary>
        /// Binds the air HTC aggregate delegate. On an unknown member, tube-fin throws
        /// NotImplementedException and wire-fin throws ApplicationException, while flat tube-fin
        /// and microchannel keep the previous delegate.
        /// </summary>
        private void AssignAirHTCBuiltIn(HeatExchangerType hxType, int builtInCorrelation)
        {
            switch (hxType)
            {
                case HeatExchangerType.TubeFin:
                    {
                        // A cast to an enum accepts any integer, so unknown codes reach the
                        // default branch rather than failing at the cast.
                        TFAHTCCorrelations htc = (TFAHTCCorrelations)builtInCorrelation;
                        switch (htc)
                        {
                            case TFAHTCCorrelations.KimYounWebbPlainWavyFinHTC:
                                {
                                    mAHTCDelAggregate = new AirHTCAggregateDelegate(AHTCCorrelations.KimWebbPlainWavyHTC);
                                } break;

                            case TFAHTCCorrelations.ChangWangLouverFinHTC:
                                {
                                    mAHTCDelAggregate = new AirHTCAggregateDelegate(AHTCCorrelations.ChangWangLouverAirHTC);
                                } break;

                            case TFAHTCCorrelations.ChangWangLouverFinHTC_uMax:
                                {
                                    mAHTCDelAggregate = new AirHTCAggregateDelegate(AHTCCorrelations.ChangWangLouverAirHTC_uMax);
                                } break;
                            
                            case TFAHTCCorrelations.WangLeeSlitFin:
                                {
                                    mAHTCDelAggregate = new AirHTCAggregateDelegate(AHTCCorrelations.WangLeeSlitFinAirHTC);
                                } break;
                            
                            case TFAHTCCorrelations.WangChiChangPlateFinHTC:
                                {
                                    mAHTCDelAggregate = new AirHTCAggregateDelegate(AHTCCorrelations.WangChiChangTFPlainHTC);
                                } break;
                            
                            case TFAHTCCorrelations.WangHwangLinWavyHerringboneFinHTC:
                                {
                                    mAHTCDelAggregate = new AirHTCAggregateDelegate(AHTCCorrelations.WangHwangLinWavyHerringboneHTC);
                                } break;

                            case TFAHTCCorrelations.WangTsaiLuWavySmoothLouveredFinHTC:
                                {
                                    mAHTCDelAggregate = new AirHTCAggregateDelegate(AHTCCorrelations.WangTsaiLuWavySmoothLouveredHTC);
                                } break;

                            case TFAHTCCorrelations.GranrydPlateHTC_OneBankPerFinSheet:
                                {
                                    mAHTCDelAggregate = new AirHTCAggregateDelegate(AHTCCorrelations.GranrydPlateHTC_OneBankPerFinSheet);
                                } break;

                            case TFAHTCCorrelations.GranrydPlateHTC_TwoBankPerFinSheet:
                                {
                                    mAHTCDelAggregate = new AirHTCAggregateDelegate(AHTCCorrelations.GranrydPlateHTC_TwoBankPerFinSheet);
                                } break;
                            
                            case TFAHTCCorrelations.GranrydPlateHTC_ThreeBankPerFinSheet:
                                {
                                    mAHTCDelAggregate = new AirHTCAggregateDelegate(AHTCCorrelations.GranrydPlateHTC_ThreeBankPerFinSheet);
                                } break;

                            case TFAHTCCorrelations.ZhukauskasBareTubes:
                                {
                                    mAHTCDelAggregate = new AirHTCAggregateDelegate(AHTCCorrelations.ZhukauskasBareTubesAirHTC);
                                } break;

                            case TFAHTCCorrelations.WangFuChangWavyHerringbone:
                                {
                                    mAHTCDelAggregate = new AirHTCAggregateDelegate(AHTCCorrelations.WangFuChangWavyHerringboneHTC);
                                } break;

                            case TFAHTCCorrelations.MirthRamadhyaniWavyHerringbone:
                                {
                                    mAHTCDelAggregate = new AirHTCAggregateDelegate(AHTCCorrelations.MirthRamadhyaniWavyHerringboneHTC);
                                } break;
                            default:
                                {
                                    throw new NotImplementedException("This Air HTC correlation is not implemented.");
                                }
                        }

                    } break;//case TubeFin


                case HeatExchangerType.FlatTubeFin:
                    {
                        // Flat tube-fin reuses one method from the microchannel code and one from
                        // the tube-fin set, all through the same aggregate signature.
                        FlatTFAHTCCorrelations htc = (FlatTFAHTCCorrelations)builtInCorrelation;

                        switch (htc)
                        {
                            case FlatTFAHTCCorrelations.KaysLondonHTC:
                                {
                                    mAHTCDelAggregate = new AirHTCAggregateDelegate(MCAHTCCorrelationsCode.KaysLondonMCHTC);
                                } break;

                            case FlatTFAHTCCorrelations.KimYounWebbPlainWavyFinHTC:
                                {
                                    mAHTCDelAggregate = new AirHTCAggregateDelegate(AHTCCorrelations.KimWebbPlainWavyHTC);
                                } break;
                            case FlatTFAHTCCorrelations.AchaichiaCowellPlateLouverFinHTC:
                                {
                                    mAHTCDelAggregate = new AirHTCAggregateDelegate(FlatTFAHTCCorrelationsCode.AchaichiaCowellLouveredPlateFinsFlatTFHTC);
                                } break;
                        }
                    } break;//case FlatTubeFin


                case HeatExchangerType.MicroChannel:
                case HeatExchangerType.MicroChannelSerpentine:
                    {
                        // Microchannel and serpentine coils share one enum and one set of methods.
                        MCAHTCCorrelations htc = (MCAHTCCorrelations)builtInCorrelation;

                        switch (htc)
                        {
                            case MCAHTCCorrelations.ChangWangLouverHTC:
                                {
                                    mAHTCDelAggregate = new AirHTCAggregateDelegate(MCAHTCCorrelationsCode.ChangWangLouverMCHTC);
                                } break;

                            case MCAHTCCorrelations.KaysLondonHTC:
                                {
                                    mAHTCDelAggregate = new AirHTCAggregateDelegate(MCAHTCCorrelationsCode.KaysLondonMCHTC);
                                } break;

                            case MCAHTCCorrelations.KimBullardLouverHTC:
                                {
                                    mAHTCDelAggregate = new AirHTCAggregateDelegate(MCAHTCCorrelationsCode.KimBullardLouverMCHTC);
                                } break;

                            case MCAHTCCorrelations.DongChenChenZhangZhouLouverHTC:
                                {
                                    mAHTCDelAggregate = new AirHTCAggregateDelegate(MCAHTCCorrelationsCode.DongChenChenZhangZhouLouverMCHTC);
                                } break;

                            case MCAHTCCorrelations.ParkJacobiLouverHTC:
                                {
                                    mAHTCDelAggregate = new AirHTCAggregateDelegate(MCAHTCCorrelationsCode.ParkJacobiMCHTC);
                                } break;

                        }
                    } break;//case HeatExchangerType.MicroChannel


                case HeatExchangerType.WireFinTube:
                    {
                        WTAHTCCorrelations htc = (WTAHTCCorrelations)builtInCorrelation;

                        switch (htc)
                        {
                            case WTAHTCCorrelations.HokeClausingWireFinHTC:
                                {
                                    mAHTCDelAggregate = new AirHTCAggregateDelegate(WTAHTCCorrelationsCode.HokeClausingWireHTC);
                                } break;

                            case WTAHTCCorrelations.LeeYunWireFinHTC:
                                {
                                    mAHTCDelAggregate = new AirHTCAggregateDelegate(WTAHTCCorrelationsCode.LeeYunEtAlWireHTC);
                                } break;

                            default: throw new ApplicationException("WTAHTCCorrelation: Invalid builtin correlations.");
                        }//switch
                    } break; //case HeatExchangerType.WireFinTube
            }//switch
        }//Assign AirHTCbuiltin

        /// <summary>
        /// Only tube-fin has built-in wet air HTC. The three listed members bind methods and an
        /// unlisted one keeps the previous delegate; any other coil type throws.
        /// </summary>
        private void AssignAirWetHTCBuiltIn(HeatExchangerType hxType, int builtInCorrelation)
        {
            switch (hxType)
            {
                case HeatExchangerType.TubeFin:
                    {
                        TFAWetHTCCorrelations htc = (TFAWetHTCCorrelations)builtInCorrelation;

                        switch (htc)
                        {
                            case TFAWetHTCCorrelations.WetWangLinLeeLouverAHTC:
                                mAWetHTCDelAggregate = new AirWetHTCAggregateDelegate(WetAHTCCorrelations.WetWangLinLeeLouverAHTC);
                                break;

                            case TFAWetHTCCorrelations.WetWangLinLeePlainAHTC:
                                mAWetHTCDelAggregate = new AirWetHTCAggregateDelegate(WetAHTCCorrelations.WetWangLinLeePlainAHTC);
                                break;

                            case TFAWetHTCCorrelations.WetLinHwangWangHerringboneWavyAHTC:
                                mAWetHTCDelAggregate = new AirWetHTCAggregateDelegate(WetAHTCCorrelations.WetLinHwangWangHerringboneWavyAHTC);
                                break;
                        }//switch
                    } break;//case HeatExchangerType.TubeFin

                default:
                    {
                        throw new ApplicationException("Wet air correlations not implemented for heat exchanger type: " + hxType.ToString());
                    }
            }//switch
        }//AssignAirWetHTCbuiltin

        /// <summary>
        /// Binds mRLHTCDelegate. In the tube-fin family the enum is shared by three coil types, so
        /// wire-fin and flat tube-fin get the same liquid methods as tube-fin.
        /// </summary>
        private void AssignRLHTCBuiltIn(HeatExchangerType hxType, int builtInCorrelation)
        {
            switch (hxType)
            {
                case HeatExchangerType.TubeFin:
                case HeatExchangerType.WireFinTube:
                case HeatExchangerType.FlatTubeFin:
                    {
                        TFRLHTCCorrelations htc = (TFRLHTCCorrelations)builtInCorrelation;

                        switch (htc)
                        {
                            case TFRLHTCCorrelations.DittusBoelterRLHTC:
                                {
                                    mRLHTCDelegate = new RefrigerantHTCDPDelegate(RLHTCCorrelations.DittusBoelter);
                                } break;

                            case TFRLHTCCorrelations.GnielinskiRLHTC:
                                {
                                    mRLHTCDelegate = new RefrigerantHTCDPDelegate(RLHTCCorrelations.Gnielinski);
                                } break;

                            case TFRLHTCCorrelations.PetukhovPopovRLHTC:
                                {
                                    mRLHTCDelegate = new RefrigerantHTCDPDelegate(RLHTCCorrelations.PetukhovPopovTFSinglePhaseHTC);
                                } break;

                            case TFRLHTCCorrelations.SchalgerBerglesMicrofinTFRLHTC:
                                {
                                    mRLHTCDelegate = new RefrigerantHTCDPDelegate(RLHTCCorrelations.SchlagerBerglesMicrofinTFRLHTC);
                                } break;

                            case TFRLHTCCorrelations.ARI410SmoothTubeRLHTC:
                                {
                                    mRLHTCDelegate = new RefrigerantHTCDPDelegate(RLHTCCorrelations.ARI410SmoothTubeRLHTC);
                                } break;

                            case TFRLHTCCorrelations.DittusBoelterTurbulentRLHTC:
                                {
                                    mRLHTCDelegate = new RefrigerantHTCDPDelegate(RLHTCCorrelations.DittusBoelter_Turbulent);
                                } break;

                            case TFRLHTCCorrelations.CarnavosMicrofinRLHTC:
                                {
                                    mRLHTCDelegate = new RefrigerantHTCDPDelegate(RLHTCCorrelations.CarnavosMicroFin1980HTC);
                                } break;

                            default: throw new ArgumentException("Invalid correlation for TF RLHTC");
                        }//switch
                    } break;

                case HeatExchangerType.MicroChannel:
                case HeatExchangerType.MicroChannelSerpentine:
                    {
                        MCRLHTCCorrelations htc = (MCRLHTCCorrelations)builtInCorrelation;

                        switch (htc)
                        {
                            case MCRLHTCCorrelations.DittusBoelter:
                                {
                                    mRLHTCDelegate = new RefrigerantHTCDPDelegate(MCRLHTCCorrelationsCode.DittusBoelterMCRLHTC);
                                } break;

                            case MCRLHTCCorrelations.Gnielinski:
                                {
                                    mRLHTCDelegate = new RefrigerantHTCDPDelegate(MCRLHTCCorrelationsCode.GnielinskiMCRLHTC);
                                } break;

                            case MCRLHTCCorrelations.PetukhovPopovRLHTC:
                                {
                                    mRLHTCDelegate = new RefrigerantHTCDPDelegate(MCRLHTCCorrelationsCode.PetukhovPopovMCSinglePhaseHTC);
                                } break;

                            case MCRLHTCCorrelations.PengPetersonLaminarRLHTC:
                                {
                                    mRLHTCDelegate = new RefrigerantHTCDPDelegate(MCRLHTCCorrelationsCode.PengPetersonMCRLHTCLaminar);
                                } break;

                            case MCRLHTCCorrelations.PengPetersonTurbulentRLHTC:
                                {
                                    mRLHTCDelegate = new RefrigerantHTCDPDelegate(MCRLHTCCorrelationsCode.PengPetersonMCRLHTCTurbulent);
                                } break;

                            case MCRLHTCCorrelations.DittusBoelterTurbulent:
                                {
                                    mRLHTCDelegate = new RefrigerantHTCDPDelegate(MCRLHTCCorrelationsCode.DittusBoelterTurbulentMCRLHTC);
                                } break;
                            default: throw new ArgumentException("Invalid correlation for MCRLHTC");
                        }
                    } break;
            }
        }//Assign

        /// <summary>
        /// Creates a new instance for one of six two-phase HTC members and stores it in the
        /// instance field directly; any other member leaves the field as it was.
        /// AssignRTPHTCBuiltIn then binds its delegate to that instance's GetRTPHTC.
        /// </summary>
        private void AssignWielandHTC(TFRTPHTCCorrelations correlation, ref IHXTFMCCorrelations iClass)
        {
            switch (correlation)
            {
                case TFRTPHTCCorrelations.WielandCuprofinC2ADCondHTC:
                    mWielandRPTHTC = new IXSATOR.Correlations.WielandCorrelations.Wieland_Cuprofin_C2AD_Cond();
                    break;
                case TFRTPHTCCorrelations.WielandCuprofinC2ADEvapHTC:
                    mWielandRPTHTC = new IXSATOR.Correlations.WielandCorrelations.Wieland_Cuprofin_C2AD_Evap();
                    break;
                case TFRTPHTCCorrelations.WielandCuprofinC3ADCondHTC:
                    mWielandRPTHTC = new IXSATOR.Correlations.WielandCorrelations.Wieland_Cuprofin_C3AD_Cond();
                    break;
                case TFRTPHTCCorrelations.WielandCuprofinC3ADEvapHTC:
                    mWielandRPTHTC = new IXSATOR.Correlations.WielandCorrelations.Wieland_Cuprofin_C3AD_Evap();
                    break;
                case TFRTPHTCCorrelations.WielandCuprofinS2ADCondHTC:
                    mWielandRPTHTC = new IXSATOR.Correlations.WielandCorrelations.Wieland_Cuprofin_S2AD_Cond();
                    break;
                case TFRTPHTCCorrelations.WielandCuprofinS2ADEvapHTC:
                    mWielandRPTHTC = new IXSATOR.Correlations.WielandCorrelations.Wieland_Cuprofin_S2AD_Evap();
                    break;
                default:
                    break;
            }
        }//AssignWieland

        /// <summary>
        /// DP counterpart. It writes the new instance through the ref parameter, which
        /// AssignRTPDPBuiltIn passes as the DP instance field.
        /// </summary>
        private void AssignWielandDP(TFRTPDPCorrelations correlation, ref IHXTFMCCorrelations iClass)
        {
            switch (correlation)
            {
                case TFRTPDPCorrelations.WielandCuprofinC2ADCondDP:
                    iClass = new IXSATOR.Correlations.WielandCorrelations.Wieland_Cuprofin_C2AD_Cond();
                    break;
                case TFRTPDPCorrelations.WielandCuprofinC2ADEvapDP:
                    iClass = new IXSATOR.Correlations.WielandCorrelations.Wieland_Cuprofin_C2AD_Evap();
                    break;
                case TFRTPDPCorrelations.WielandCuprofinC3ADCondDP:
                    iClass = new IXSATOR.Correlations.WielandCorrelations.Wieland_Cuprofin_C3AD_Cond();
                    break;
                case TFRTPDPCorrelations.WielandCuprofinC3ADEvapDP:
                    iClass = new IXSATOR.Correlations.WielandCorrelations.Wieland_Cuprofin_C3AD_Evap();
                    break;
                case TFRTPDPCorrelations.WielandCuprofinS2ADCondDP:
                    iClass = new IXSATOR.Correlations.WielandCorrelations.Wieland_Cuprofin_S2AD_Cond();
                    break;
                case TFRTPDPCorrelations.WielandCuprofinS2ADEvapDP:
                    iClass = new IXSATOR.Correlations.WielandCorrelations.Wieland_Cuprofin_S2AD_Evap();
                    break;
                default:
                    break;
            }
        }//AssignWielandDP
        /// <summary>
        /// Scans every public method of className and keeps a delegate to each one whose first
        /// HXCorrelationEnumAttribute names enumType and enumValue. The loop does not stop at a
        /// match, so when several methods match, the last one wins. A later match that fails to
        /// bind resets the result to null.
        /// </summary>
        private static VoidFractionDelegate GetVoidFractionDelegate(Type enumType, int enumValue, Type className)
        {

            VoidFractionDelegate mDel = null;

            MethodInfo[] methodInfo = className.GetMethods();
            object[] attributes;

            // Iterate through the list of methods.
            foreach (MethodInfo info in methodInfo)
            {
                //Get the attributes on this method
                attributes = info.GetCustomAttributes(typeof(HXCorrelationEnumAttribute), true);

                // Only the first attribute on a method is compared here, unlike GetHTCDPDelegate,
                // which checks them all.
                if (attributes != null && attributes.Length > 0)
                {
                    HXCorrelationEnumAttribute atr = attributes[0] as HXCorrelationEnumAttribute;

                    //if this is the enum type and value match then create the delegate
                    if (atr.EnumType == enumType && atr.EnumValue == enumValue)
                    {
                        // Binding throws when the method's signature does not fit the delegate
                        // type. The error is traced, and that match gives null.
                        try
                        {
                            // Build the delegate
                            mDel = (VoidFractionDelegate)Delegate.CreateDelegate(typeof(VoidFractionDelegate), info, true);
                        }
                        catch (Exception exp)
                        {
                            Trace.WriteLine(exp.Message + " : " + exp.StackTrace);
                            mDel = null;
                        }
                    }
                }
            }//foreach

            return mDel;
        }//GetVoidFractionDelegate

        /// <summary>
        /// Returns the first public method of className carrying an attribute that names enumType
        /// and enumValue, checking every attribute on each method. Returns null when none does.
        /// </summary>
        public static MethodInfo GetHTCDPMethodInfo(Type enumType, int enumValue, Type className)
        {
            MethodInfo[] methodInfo = className.GetMethods();
            object[] attributes;

            // Iterate through the list of methods.
            foreach (MethodInfo info in methodInfo)
            {
                //Get the attributes on this method
                attributes = info.GetCustomAttributes(typeof(HXCorrelationEnumAttribute), true);

                if (attributes != null && attributes.Length > 0)
                {
                    //iterate through all the attributes and extract only heat exchanger correlation attributes
                    foreach (HXCorrelationEnumAttribute atr in attributes)
                    {
                        //if this is the correct attribute then pick it up
                        if (atr.EnumType == enumType && atr.EnumValue == enumValue)
                        {
                            return info;
                        }
                    }
                }
            }//foreach

            return null;
        }//GetMethodInfo

        /// <summary>
        /// Returns a delegate to the first matching method that binds to the refrigerant delegate
        /// signature. A match that fails to bind is skipped and the search goes on; null means no
        /// tagged method fits.
        /// </summary>
        private static RefrigerantHTCDPDelegate GetHTCDPDelegate(Type enumType, int enumValue, Type className)
        {
            
            RefrigerantHTCDPDelegate mDel = null;

            MethodInfo[] methodInfo = className.GetMethods();
            object[] attributes;

            // Iterate through the list of methods.
            foreach (MethodInfo info in methodInfo)
            {
                //Get the attributes on this method
                attributes = info.GetCustomAttributes(typeof(HXCorrelationEnumAttribute), true);

                if (attributes != null && attributes.Length > 0)
                {
                    //iterate through all the attributes and extract only heat exchanger correlation attributes
                    foreach (HXCorrelationEnumAttribute atr in attributes)
                    {
                        //if this is the correct attribute then pick it up
                        if (atr.EnumType == enumType && atr.EnumValue == enumValue)
                        {
                            try
                            {
                                // throwOnBindFailure is true, so a mismatched signature arrives as
                                // an exception, which the catch turns into a skip.
                                mDel = (RefrigerantHTCDPDelegate)Delegate.CreateDelegate(typeof(RefrigerantHTCDPDelegate), info, true);                                                                                                                                
                            }
                            catch (Exception)
                            {
                                 mDel = null;
                                continue;
                            }
                            return mDel;
                        }
                    }//foreach
                }
            }//foreach

            return null;
        }//GetMethodInfo

        /// <summary>
        /// Binds the two-phase HTC delegate. The tube-fin switch has no default, so an unlisted
        /// member keeps the previous delegate. Microchannel codes are resolved by attribute in
        /// MCRTPHTCCorrelationsCode.
        /// </summary>
        private void AssignRTPHTCBuiltIn(HeatExchangerType hxType, int builtInCorrelation)
        {
            switch (hxType)
            {
                case HeatExchangerType.TubeFin:
                case HeatExchangerType.WireFinTube:
                case HeatExchangerType.FlatTubeFin:
                    {
                        TFRTPHTCCorrelations htc = (TFRTPHTCCorrelations)builtInCorrelation;

                        switch (htc)
                        {
                            case TFRTPHTCCorrelations.Dobson:
                                {
                                    mRTPHTCDelegate = new RefrigerantHTCDPDelegate(RTPHTCCorrelationsCode.Dobson);
                                } break;
                            
                            case TFRTPHTCCorrelations.GungorWinterton:
                                {
                                    mRTPHTCDelegate = new RefrigerantHTCDPDelegate(RTPHTCCorrelationsCode.GungerWinterton);
                                } break;
                            
                            case TFRTPHTCCorrelations.JungRadermacher:
                                {
                                    mRTPHTCDelegate = new RefrigerantHTCDPDelegate(RTPHTCCorrelationsCode.JungRadermacherHTC);
                                } break;
                            
                            case TFRTPHTCCorrelations.Kandlikar:
                                {
                                    mRTPHTCDelegate = new RefrigerantHTCDPDelegate(RTPHTCCorrelationsCode.Kandlikar);
                                } break;
                            
                            case TFRTPHTCCorrelations.ShahCond:
                                {
                                    mRTPHTCDelegate = new RefrigerantHTCDPDelegate(RTPHTCCorrelationsCode.ShahCond);
                                } break;
                            
                            case TFRTPHTCCorrelations.ShahEvap:
                                {
                                    mRTPHTCDelegate = new RefrigerantHTCDPDelegate(RTPHTCCorrelationsCode.ShahEvap);
                                } break;
                            
                            case TFRTPHTCCorrelations.Traviss:
                                {
                                    mRTPHTCDelegate = new RefrigerantHTCDPDelegate(RTPHTCCorrelationsCode.Traviss);
                                } break;
                            
                            case TFRTPHTCCorrelations.ThomeTPEvapFlowPatternMap2005HTC:
                                {
                                    mRTPHTCDelegate = new RefrigerantHTCDPDelegate(RTPHTCCorrelationsCode.ThomeTPEvapFlowPatternMap2005HTC);
                                } break;
                            
                            case TFRTPHTCCorrelations.ChengThomeTPCO2EvapFlowPatternMap2006HTC:
                                {
                                    mRTPHTCDelegate = new RefrigerantHTCDPDelegate(RTPHTCCorrelationsCode.ChengThomeTPCO2EvapFlowPatternMap2006HTC);
                                } break;
                            
                            case TFRTPHTCCorrelations.ChengThomeTPCO2EvapFlowPatternMap2008HTC:
                                {
                                    mRTPHTCDelegate = new RefrigerantHTCDPDelegate(RTPHTCCorrelationsCode.ChengThomeTPCO2EvapFlowPatternMap2008HTC);
                                } break;
                            
                            case TFRTPHTCCorrelations.SchalgerBerglesMicrofinTFRTPHTC:
                                {
                                    mRTPHTCDelegate = new RefrigerantHTCDPDelegate(RTPHTCCorrelationsCode.SchalgerBerglesMicrofinTFRTPHTC);
                                } break;

                            case TFRTPHTCCorrelations.SteinerVDIAtlasEvapRTPHTC:
                                {
                                    mRTPHTCDelegate = new RefrigerantHTCDPDelegate(RTPHTCCorrelationsCode.SteinerVDIAtlasRTPHTC);
                                } break;

                            case TFRTPHTCCorrelations.KellyEtAlNH3SmoothEvapHTC2002:
                                {
                                    mRTPHTCDelegate = new RefrigerantHTCDPDelegate(RTPHTCCorrelationsCode.KellyEtAlNH3SmoothEvapHTC2002);
                                } break;

                            case TFRTPHTCCorrelations.WielandCuprofinS2ADEvapHTC:
                            case TFRTPHTCCorrelations.WielandCuprofinS2ADCondHTC:
                            case TFRTPHTCCorrelations.WielandCuprofinC2ADEvapHTC:
                            case TFRTPHTCCorrelations.WielandCuprofinC2ADCondHTC:
                            case TFRTPHTCCorrelations.WielandCuprofinC3ADEvapHTC:
                            case TFRTPHTCCorrelations.WielandCuprofinC3ADCondHTC:
                                {
                                    // These six members are served by a freshly created class
                                    // instance, and the delegate is then bound to its GetRTPHTC
                                    // method.
                                    AssignWielandHTC(htc, ref mWielandRPTHTC);
                                    mRTPHTCDelegate = new RefrigerantHTCDPDelegate(mWielandRPTHTC.GetRTPHTC);
                                } break;

                            case TFRTPHTCCorrelations.CavalliniCondensation:
                                {
                                    mRTPHTCDelegate = new RefrigerantHTCDPDelegate(RTPHTCCorrelationsCode.CavalliniCondensation);
                                } break;

                            case TFRTPHTCCorrelations.ShahCond2009HTC:
                                {
                                    mRTPHTCDelegate = new RefrigerantHTCDPDelegate(RTPHTCCorrelationsCode.ShahCond2009);
                                } break;

                            case TFRTPHTCCorrelations.ShahCond2013HTC:
                                {
                                    mRTPHTCDelegate = new RefrigerantHTCDPDelegate(RTPHTCCorrelationsCode.ShahCond2013);
                                } break;

                            case TFRTPHTCCorrelations.KoyamaMicroFinCond2006HTC:
                                {
                                    mRTPHTCDelegate = new RefrigerantHTCDPDelegate(RTPHTCCorrelationsCode.KoyamaMicroFin2006HTC);
                                } break;

                            case TFRTPHTCCorrelations.KoyamaMicroFinCO2Cond2008HTC:
                                {
                                    mRTPHTCDelegate = new RefrigerantHTCDPDelegate(RTPHTCCorrelationsCode.KoyamaMicroFin2008CO2HTC);
                                } break;

                            case TFRTPHTCCorrelations.FangCO2Evap:
                                {
                                    mRTPHTCDelegate = new RefrigerantHTCDPDelegate(RTPHTCCorrelationsCode.FangCO2Evap);
                                } break;

                        }//switch

                    } break;//case HXCorrelationTypes.BuiltIn

                case HeatExchangerType.MicroChannel:
                case HeatExchangerType.MicroChannelSerpentine:
                    {
                        MCRTPHTCCorrelations htc = (MCRTPHTCCorrelations)builtInCorrelation;
                        // An untagged code gives a null delegate here rather than an exception.
                        mRTPHTCDelegate = GetHTCDPDelegate(typeof(MCRTPHTCCorrelations), (int)htc, typeof(MCRTPHTCCorrelationsCode));
                    } break;//case HeatExchangerType.MicroChannel
            }
        }//function

        /// <summary>
        /// Binds the vapor HTC delegate. Several vapor members reuse liquid single-phase methods,
        /// and neither family switch has a default.
        /// </summary>
        private void AssignRVHTCBuiltIn(HeatExchangerType hxType, int builtInCorrelation)
        {
            switch (hxType)
            {
                case HeatExchangerType.TubeFin:
                case HeatExchangerType.WireFinTube:
                case HeatExchangerType.FlatTubeFin:
                    {
                        TFRVHTCCorrelations htc = (TFRVHTCCorrelations)builtInCorrelation;

                        switch (htc)
                        {
                            case TFRVHTCCorrelations.DittusBoelterRVHTC:
                                {
                                    mRVHTCDelegate = new RefrigerantHTCDPDelegate(RLHTCCorrelations.DittusBoelter);
                                } break;
                            
                            case TFRVHTCCorrelations.GnielinskiRVHTC:
                                {
                                    mRVHTCDelegate = new RefrigerantHTCDPDelegate(RLHTCCorrelations.Gnielinski);
                                } break;

                            case TFRVHTCCorrelations.SchalgerBerglesMicrofinTFRVHTC:
                                {
                                    mRVHTCDelegate = new RefrigerantHTCDPDelegate(RLHTCCorrelations.SchlagerBerglesMicrofinTFRLHTC);
                                } break;

                            case TFRVHTCCorrelations.KrasnoshchekovKuraevaProtopopovCO2HTC:
                                {
                                    mRVHTCDelegate = new RefrigerantHTCDPDelegate(RVHTCCorrelations.KrasnoshchekovKuraevaProtopopovCO2HTC);
                                } break;

                            case TFRVHTCCorrelations.BaskovKuraevaProtopopovCO2HTC:
                                {
                                    mRVHTCDelegate = new RefrigerantHTCDPDelegate(RVHTCCorrelations.BaskovKuraevaProtopopovCO2HTC);
                                } break;

                            case TFRVHTCCorrelations.PetrovPopovCO2HTC:
                                {
                                    mRVHTCDelegate = new RefrigerantHTCDPDelegate(RVHTCCorrelations.PetrovPopovCO2HTC);
                                } break;

                            case TFRVHTCCorrelations.PitlaCO2HTC:
								{
									mRVHTCDelegate = new RefrigerantHTCDPDelegate(RVHTCCorrelations.PitlaCO2);
								} break;

                            case TFRVHTCCorrelations.FangCO2HTC:
                                {
                                    mRVHTCDelegate = new RefrigerantHTCDPDelegate(RVHTCCorrelations.FangCO2HTC);
                                } break;

                            case TFRVHTCCorrelations.LiaoZhaoCO2HTC:
                                {
                                    mRVHTCDelegate = new RefrigerantHTCDPDelegate(RVHTCCorrelations.LiaoZhaoCO2HTC);
                                } break;

                            case TFRVHTCCorrelations.HuaiCO2HTC:
                                {
                                    mRVHTCDelegate = new RefrigerantHTCDPDelegate(RVHTCCorrelations.HuaiCO2HTC);
                                } break;

                            case TFRVHTCCorrelations.SonParkCO2HTC:
                                {
                                    mRVHTCDelegate = new RefrigerantHTCDPDelegate(RVHTCCorrelations.SonParkCO2HTC);
                                } break;
						
                            case TFRVHTCCorrelations.DittusBoelterTurbulentRVHTC:
                                {
                                    mRVHTCDelegate = new RefrigerantHTCDPDelegate(RLHTCCorrelations.DittusBoelter_Turbulent);
                                } break;

                            case TFRVHTCCorrelations.CarnavosMicrofinRVHTC:
                                {
                                    mRVHTCDelegate = new RefrigerantHTCDPDelegate(RLHTCCorrelations.CarnavosMicroFin1980HTC);
                                } break;

                            case TFRVHTCCorrelations.YoonKimSuperCritCO2HTC:
                                {
                                    mRVHTCDelegate = new RefrigerantHTCDPDelegate(RVHTCCorrelations.YoonKimSuperCritCO2HTC);
                                } break;

                        }//switch
					}
					break;//case HXCorrelationTypes.BuiltIn

                case HeatExchangerType.MicroChannel:
                case HeatExchangerType.MicroChannelSerpentine:
                    {
                        MCRVHTCCorrelations htc = (MCRVHTCCorrelations)builtInCorrelation;

                        switch (htc)
                        {
                            case MCRVHTCCorrelations.DittusBoelter:
                                {
                                    mRVHTCDelegate = new RefrigerantHTCDPDelegate(MCRLHTCCorrelationsCode.DittusBoelterMCRLHTC);
                                } break;

                            case MCRVHTCCorrelations.Gnielinski:
                                {
                                    mRVHTCDelegate = new RefrigerantHTCDPDelegate(MCRLHTCCorrelationsCode.GnielinskiMCRLHTC);
                                } break;



                            case MCRVHTCCorrelations.GnielinskiSupCritCO2:
                                {
                                    mRVHTCDelegate = new RefrigerantHTCDPDelegate(MCRVHTCCorrelationsCode.GnielinskiSupCritCO2);
                                } break;

                            case MCRVHTCCorrelations.LiaoZhaoCO2HTC:
                                {
                                    mRVHTCDelegate = new RefrigerantHTCDPDelegate(RVHTCCorrelations.LiaoZhaoCO2HTC);
                                } break;

                            case MCRVHTCCorrelations.HuaiCO2HTC:
                                {
                                    mRVHTCDelegate = new RefrigerantHTCDPDelegate(RVHTCCorrelations.HuaiCO2HTC);
                                } break;


                            case MCRVHTCCorrelations.DittusBoelterTurbulent:
                                {
                                    mRVHTCDelegate = new RefrigerantHTCDPDelegate(MCRLHTCCorrelationsCode.DittusBoelterTurbulentMCRLHTC);
                                } break;
                        }//switch
                    } break;

            }
        }//function

        /// <summary>
        /// Tube-fin and wire-fin share one air DP enum, microchannel and serpentine another, and
        /// flat tube-fin a third. Only the flat tube-fin switch has a default, which throws
        /// ArgumentException; the other families keep their previous delegate on an unlisted
        /// member.
        /// </summary>
        private void AssignAirDPBuiltIn(HeatExchangerType hxType, int builtInCorrelation)
        {
            switch (hxType)
            {

                case HeatExchangerType.TubeFin:
                case HeatExchangerType.WireFinTube:
                    {
                        TFADPCorrelations dp = (TFADPCorrelations)builtInCorrelation;

                        switch (dp)
                        {
                            case TFADPCorrelations.KimYounWebbPlainWavyFinDP:
                                {
                                    mADPDelegate = new AirHTCDPDelegate(ADPCorrelations.KimWebbPlainWavyDP);
                                } break;

                            case TFADPCorrelations.WangChangLouverFinDP:
                                {
                                    mADPDelegate = new AirHTCDPDelegate(ADPCorrelations.ChangWangLouverAirDP);
                                } break;

                            case TFADPCorrelations.WangLeeSlitFin:
                                {
                                    mADPDelegate = new AirHTCDPDelegate(ADPCorrelations.WangLeeSlitFinAirDP);
                                } break;

                            case TFADPCorrelations.WangChiChangPlateFin:
                                {
                                    mADPDelegate = new AirHTCDPDelegate(ADPCorrelations.WangChiChangTFPlainDP);
                                } break;

                            case TFADPCorrelations.WangHwangLinWavyHerringboneFinDP:
                                {
                                    mADPDelegate = new AirHTCDPDelegate(ADPCorrelations.WangHwangLinWavyHerringboneDP);
                                } break;

                            case TFADPCorrelations.WangTsaiLuWavySmoothLouveredFinDP:
                                {
                                    mADPDelegate = new AirHTCDPDelegate(ADPCorrelations.WangTsaiLuWavySmoothLouveredDP);
                                } break;

                            case TFADPCorrelations.ZhukauskasBareTubes:
                                {
                                    mADPDelegate = new AirHTCDPDelegate(ADPCorrelations.ZhukauskasBaretubesAirDP);
                                } break;

                            case TFADPCorrelations.MirthRamadhyaniWavyHerringbone:
                                {
                                    mADPDelegate = new AirHTCDPDelegate(ADPCorrelations.MirthRamadhyaniWavyHerringboneDP);
                                } break;
                            case TFADPCorrelations.WangFuChangWavyHerringbone:
                                {
                                    mADPDelegate = new AirHTCDPDelegate(ADPCorrelations.WangFuChangWavyHerringboneDP);
                                } break;

                        }
                    } break;//case HeatExchangerType.TubeFin or heat exchanger type wire fin tube


                case HeatExchangerType.MicroChannel:
                case HeatExchangerType.MicroChannelSerpentine:
                    {
                        MCADPCorrelations dp = (MCADPCorrelations)builtInCorrelation;

                        switch (dp)
                        {
                            case MCADPCorrelations.ChangWangLouverDP:
                                {
                                    mADPDelegate = new AirHTCDPDelegate(MCADPCorrelationsCode.ChangWangLouverMCDP);
                                } break;

                            case MCADPCorrelations.KaysLondonDP:
                                {
                                    mADPDelegate = new AirHTCDPDelegate(MCADPCorrelationsCode.KaysLondonMCDP);
                                } break;

                            case MCADPCorrelations.KimBullardLouverDP:
                                {
                                    mADPDelegate = new AirHTCDPDelegate(MCADPCorrelationsCode.KimBullardLouverMCDP);
                                } break;

                            case MCADPCorrelations.DongChenChenZhangZhouLouverDP:
                                {
                                    mADPDelegate = new AirHTCDPDelegate(MCADPCorrelationsCode.DongChenChenZhangZhouLouverMCDP);
                                } break;

                            case MCADPCorrelations.ParkJacobiLouverDP:
                                {
                                    mADPDelegate = new AirHTCDPDelegate(MCADPCorrelationsCode.ParkJacobiLouverFinDP);
                                } break;

                        }//switch
                    } break;//case HeatExchangerType.MicroChannel





                case HeatExchangerType.FlatTubeFin:
                    {
                        FlatTFADPCorrelations dp = (FlatTFADPCorrelations)builtInCorrelation;

                        switch (dp)
                        {

                            case FlatTFADPCorrelations.KaysLondonDP:
                                {
                                    mADPDelegate = new AirHTCDPDelegate(MCADPCorrelationsCode.KaysLondonMCDP);
                                } break;
                            case FlatTFADPCorrelations.AchaichiaCowellPlateLouverFinDP:
                                {
                                    mADPDelegate = new AirHTCDPDelegate(FlatTFADPCorrelationsCode.AchaichiaCowellLouveredPlateFinsFlatTFDP);
                                } break;
                            case FlatTFADPCorrelations.KimYounWebbPlainWavyFinDP:
                                {
                                    mADPDelegate = new AirHTCDPDelegate(ADPCorrelations.KimWebbPlainWavyDP);
                                } break;


                            default: throw new ArgumentException("Invalid correlation specified for Flat-Tube fin Air pressure drop.");
                        }
                    } break;
            }
        }//AssignAirDPBuiltin

        /// <summary>
        /// Wet air DP exists only for tube-fin, and other coil types throw ApplicationException. An
        /// unlisted tube-fin member keeps the previous delegate.
        /// </summary>
        private void AssignAirWetDPBuiltIn(HeatExchangerType hxType, int builtInCorrelation)
        {
            switch (hxType)
            {

                case HeatExchangerType.TubeFin:
                    {
                        TFAWetDPCorrelations dp = (TFAWetDPCorrelations)builtInCorrelation;

                        switch (dp)
                        {
                            case TFAWetDPCorrelations.WetWangLinLeeLouverADP:
                                {
                                    mAWetDPDelegate = new AirHTCDPDelegate(WetADPCorrelations.WetWangLinLeeLouverDP);
                                } break;

                            case TFAWetDPCorrelations.WetWangLinLeePlainADP:
                                {
                                    mAWetDPDelegate = new AirHTCDPDelegate(WetADPCorrelations.WetWangLinLeePlainDP);
                                } break;

                            case TFAWetDPCorrelations.WetLinHwangWangHerringboneWavyADP:
                                {
                                    mAWetDPDelegate = new AirHTCDPDelegate(WetADPCorrelations.WetLinHwangWangHerringboneWavyADP);
                                } break;
                        }//switch
                    } break;//case HeatExchangerType.TubeFin

                default:
                    {
                        throw new ApplicationException("Wet air correlations not implemented for heat exchanger type: " + hxType.ToString());
                    }
            }//switch
        }//AssignAirDPbuiltin

        /// <summary>
        /// The tube-fin family is resolved by attribute lookup in RLDPCorrelations, so an untagged
        /// code yields null. The microchannel switch binds explicitly and leaves the delegate
        /// unchanged on an unlisted member.
        /// </summary>
        private void AssignRLDPBuiltIn(HeatExchangerType hxType, int builtInCorrelation)
        {
            switch (hxType)
            {
                case HeatExchangerType.TubeFin:
                case HeatExchangerType.WireFinTube:
                case HeatExchangerType.FlatTubeFin:
                    {
                        mRLDPDelegate = GetHTCDPDelegate(typeof(TFRLDPCorrelations), builtInCorrelation, typeof(RLDPCorrelations));                        
                    } break;//case HXCorrelationTypes.BuiltIn

                case HeatExchangerType.MicroChannel:
                case HeatExchangerType.MicroChannelSerpentine:
                    {
                        MCRLDPCorrelations dp = (MCRLDPCorrelations)builtInCorrelation;

                        switch (dp)
                        {
                            case MCRLDPCorrelations.BlasiusType:
                                {
                                    mRLDPDelegate = new RefrigerantHTCDPDelegate(MCRLDPCorrelationsCode.BlasiusTypeMCRLDP);
                                } break;
							
							case MCRLDPCorrelations.Churchill:
                                {
                                    mRLDPDelegate = new RefrigerantHTCDPDelegate(MCRLDPCorrelationsCode.ChurchillMCRLDP);
                                } break;
                            case MCRLDPCorrelations.BhattiShahMCRLDP:
                                {
                                    mRLDPDelegate = new RefrigerantHTCDPDelegate(MCRLDPCorrelationsCode.BhattiShahMCSinglePhaseLiquidDP);
                                } break;
                            case MCRLDPCorrelations.SwameeJainMCRLDP:
                                {
                                    mRLDPDelegate = new RefrigerantHTCDPDelegate(MCRLDPCorrelationsCode.SwameeJainSinglePhaseMCRLDP);
                                } break;

                        }//switch
                    } break;//case HeatExchangerType.MicroChannel
            }
        }//AssignRLDPBuiltin

        /// <summary>
        /// Tube-fin family two-phase DP throws on unlisted members. Microchannel members without a
        /// case keep the previous delegate.
        /// </summary>
        private void AssignRTPDPBuiltIn(HeatExchangerType hxType, int builtInCorrelation)
        {
            switch (hxType)
            {
                case HeatExchangerType.TubeFin:
                case HeatExchangerType.WireFinTube:
                case HeatExchangerType.FlatTubeFin:
                    {
                        TFRTPDPCorrelations dp = (TFRTPDPCorrelations)builtInCorrelation;

                        switch (dp)
                        {
                            case TFRTPDPCorrelations.FriedelRTPDP:
                                {
                                    mRTPDPDelegate = new RefrigerantHTCDPDelegate(RTPDPCorrelations.Friedel);
                                } break;

                            case TFRTPDPCorrelations.HomogeneousRTPDP:
                                {
                                    mRTPDPDelegate = new RefrigerantHTCDPDelegate(RTPDPCorrelations.Homogeneous);
                                } break;

                            case TFRTPDPCorrelations.JungRadermacherRTPDP:
                                {
                                    mRTPDPDelegate = new RefrigerantHTCDPDelegate(RTPDPCorrelations.JungRadermacherDP);
                                } break;

                            case TFRTPDPCorrelations.LockhartMartinelliRTPDP:
                                {
                                    mRTPDPDelegate = new RefrigerantHTCDPDelegate(RTPDPCorrelations.LockhartMartinelli);
                                } break;

                            case TFRTPDPCorrelations.GronnerudRTPDP:
                                {
                                    mRTPDPDelegate = new RefrigerantHTCDPDelegate(RTPDPCorrelations.GronnerudDP);
                                } break;

                            case TFRTPDPCorrelations.MullerSteinhagenHeckRTPDP:
                                {
                                    mRTPDPDelegate = new RefrigerantHTCDPDelegate(RTPDPCorrelations.MullerSteinhagenHeckDP);
                                } break;

                            case TFRTPDPCorrelations.ThomeTPEvapFlowPatternMap2005DP:
                                {
                                    mRTPDPDelegate = new RefrigerantHTCDPDelegate(RTPDPCorrelations.ThomeTPEvapFlowPatternMap2005DP);
                                } break;

                            case TFRTPDPCorrelations.ChengThomeTPCO2EvapFlowPatternMap2008DP:
                                {
                                    mRTPDPDelegate = new RefrigerantHTCDPDelegate(RTPDPCorrelations.ChengThomeTPCO2EvapFlowPatternMap2008DP);
                                } break;

                            case TFRTPDPCorrelations.MishimaHibikiDP:
                                {
                                    mRTPDPDelegate = new RefrigerantHTCDPDelegate(RTPDPCorrelations.MishimaHibikiDP);
                                } break;

                            case TFRTPDPCorrelations.SchalgerBerglesMicrofinTFRTPDP:
                                {
                                    mRTPDPDelegate = new RefrigerantHTCDPDelegate(RTPDPCorrelations.SchlagerBerglesMicrofinTFRTPDP);
                                } break;

                            case TFRTPDPCorrelations.WielandCuprofinS2ADEvapDP:
                            case TFRTPDPCorrelations.WielandCuprofinS2ADCondDP:
                            case TFRTPDPCorrelations.WielandCuprofinC2ADEvapDP:
                            case TFRTPDPCorrelations.WielandCuprofinC2ADCondDP:
                            case TFRTPDPCorrelations.WielandCuprofinC3ADEvapDP:
                            case TFRTPDPCorrelations.WielandCuprofinC3ADCondDP:

                                {
                                    // A new instance is created for the chosen member, and the
                                    // delegate is bound to its GetRTPDP.
                                    AssignWielandDP(dp, ref mWielandRTPDP);                                    
                                    mRTPDPDelegate = new RefrigerantHTCDPDelegate(mWielandRTPDP.GetRTPDP);
                                } break;


                            case TFRTPDPCorrelations.KoyamaMicroFinCond2006DP:
                                {
                                    mRTPDPDelegate = new RefrigerantHTCDPDelegate(RTPDPCorrelations.KoyamaMicroFin2006DP);
                                } break;

                            case TFRTPDPCorrelations.KoyamaMicroFinCO2Cond2008DP:
                                {
                                    mRTPDPDelegate = new RefrigerantHTCDPDelegate(RTPDPCorrelations.KoyamaMicroFin2008CO2DP);
                                } break;

                            default: throw new ArgumentException("Invalid correlation specified for tube-fin two-phase pressure drop.");
                        }//switch
                    } break;//case HeatExchangerType.TubeFin or heat exchnaer type wire fin tube


                case HeatExchangerType.MicroChannel:
                case HeatExchangerType.MicroChannelSerpentine:
                    {
                        MCRTPDPCorrelations dp = (MCRTPDPCorrelations)builtInCorrelation;

                        switch (dp)
                        {
                            case MCRTPDPCorrelations.Friedel:
                                {
                                    mRTPDPDelegate = new RefrigerantHTCDPDelegate(MCRTPDPCorrelationsCode.FriedelMCRTPDP);
                                } break;

                            case MCRTPDPCorrelations.Homogenuous:
                                {
                                    mRTPDPDelegate = new RefrigerantHTCDPDelegate(MCRTPDPCorrelationsCode.HomogeneousMCRTPDP);
                                } break;

                            case MCRTPDPCorrelations.JungRadermacherDP:
                                {
                                    mRTPDPDelegate = new RefrigerantHTCDPDelegate(MCRTPDPCorrelationsCode.JungRadermacherMCRTPDP);
                                } break;

                            case MCRTPDPCorrelations.LockhartMartinelli:
                                {
                                    mRTPDPDelegate = new RefrigerantHTCDPDelegate(MCRTPDPCorrelationsCode.LockhartMartinelliMCRTPDP);
                                } break;

                            case MCRTPDPCorrelations.ChengThomeTPCO2EvapFlowPatternMap2008DP:
                                {
                                    mRTPDPDelegate = new RefrigerantHTCDPDelegate(MCRTPDPCorrelationsCode.ChengThomeTPCO2EvapFlowPatternMap2008MCDP);
                                } break;

                            case MCRTPDPCorrelations.ChenEtAlR410ADP:
                                {
                                    mRTPDPDelegate = new RefrigerantHTCDPDelegate(MCRTPDPCorrelationsCode.ChenEtAl_R410ADP);
                                } break;

                            case MCRTPDPCorrelations.ParkHrnjakBoilingDP:
                                {
                                    mRTPDPDelegate = new RefrigerantHTCDPDelegate(MCRTPDPCorrelationsCode.ParkHrnjakBoilingDP);
                                } break;

                            case MCRTPDPCorrelations.JassimNewellProbabilisticFlowDP:
                                {
                                    mRTPDPDelegate = new RefrigerantHTCDPDelegate(MCRTPDPCorrelationsCode.JassimNewellProbabilisticFlowDP);
                                } break;

                            case MCRTPDPCorrelations.MullerSteinhagenHeckDP:
                                {
                                    mRTPDPDelegate = new RefrigerantHTCDPDelegate(MCRTPDPCorrelationsCode.MullerSteinhagenHeckMCDP);
                                } break;

                            case MCRTPDPCorrelations.MishimaHibikiDP:
                                {
                                    mRTPDPDelegate = new RefrigerantHTCDPDelegate(RTPDPCorrelations.MishimaHibikiDP);
                                } break;
                        }//switch
                    } break;//case HeatExchangerType.MicroChannel
            }
        }//AssignRTPDPBuiltin

        /// <summary>
        /// Vapor DP for both families reuses liquid single-phase methods for most members, and
        /// neither switch has a default.
        /// </summary>
        private void AssignRVDPBuiltIn(HeatExchangerType hxType, int builtInCorrelation)
        {
            switch (hxType)
            {
                case HeatExchangerType.TubeFin:
                case HeatExchangerType.WireFinTube:
                case HeatExchangerType.FlatTubeFin:
                    {
                        TFRVDPCorrelations dp = (TFRVDPCorrelations)builtInCorrelation;

                        switch (dp)
                        {
                            case TFRVDPCorrelations.BlasiusTypeRVDP:
                                {
                                    mRVDPDelegate = new RefrigerantHTCDPDelegate(RLDPCorrelations.Blasiustype);
                                } break;

                            case TFRVDPCorrelations.ChurchillRVDP:
                                {
                                    mRVDPDelegate = new RefrigerantHTCDPDelegate(RLDPCorrelations.Churchill);
                                } break;

                            case TFRVDPCorrelations.SchalgerBerglesMicrofinTFRVDP:
                                {
                                    mRVDPDelegate = new RefrigerantHTCDPDelegate(RLDPCorrelations.SchlagerBerglesMicrofinTFRLDP);
                                } break;

                            case TFRVDPCorrelations.GotoEtAlHerringbone2001RVDP:
                                {
                                    mRVDPDelegate = new RefrigerantHTCDPDelegate(RVDPCorrelations.GotoEtAlHerringbone2011RVDP);
                                } break;

                            case TFRVDPCorrelations.CarnavosMicrofinRVDP:
                                {
                                    mRVDPDelegate = new RefrigerantHTCDPDelegate(RLDPCorrelations.CarnavosMicroFin1980DP);
                                } break;
                        }//switch
                    } break;

                case HeatExchangerType.MicroChannel:
                case HeatExchangerType.MicroChannelSerpentine:
                    {
                        MCRVDPCorrelations dp = (MCRVDPCorrelations)builtInCorrelation;

                        switch (dp)
                        {
                            case MCRVDPCorrelations.BlasiusType:
                                {
                                    mRVDPDelegate = new RefrigerantHTCDPDelegate(MCRLDPCorrelationsCode.BlasiusTypeMCRLDP);
                                } break;

                            case MCRVDPCorrelations.Churchill:
                                {
                                    mRVDPDelegate = new RefrigerantHTCDPDelegate(MCRLDPCorrelationsCode.ChurchillMCRLDP);
                                } break;

                        }
                    } break;
            }
        }//AssignRVDPbuiltin

        private void AssignTFVFBuiltin(CorrelationPhase whichCorrelation, int builtInCorrelation)
        {
            throw new InvalidOperationException("This method is superceded by Attributes Framework. DO NOT USE THIS.");
        }//AssignTFVFBuiltin

        private void AssignMCVFBuiltin(CorrelationPhase whichCorrelation, int builtInCorrelation)
        {
            throw new InvalidOperationException("This method is superceded. DO NOT USE");
        }//AssignMCVFBuiltin

        #endregion

        #region Dll specific delegates
        /// <summary>
        /// Returns 0 at once when AFactor is 0, before touching the inputs or any delegate.
        /// Otherwise the chosen source gives a raw DP that is multiplied by AFactor; for example,
        /// 45 with factor 1.1 gives 49.5.
        /// </summary>
        public double GetAirDP(AirHTCDPInputs airInputs, Double[,] inVAir)
        {
            double outDP = 0;

            if (mDPData.AFactor == 0)
                return 0;

            // User parameters are copied into the inputs for every correlation type before the
            // dispatch, so the inputs object still carries them after this call.
            airInputs.UserParameter1 = mDPData.AUserParameter1;
            airInputs.UserParameter2 = mDPData.AUserParameter2;

            switch (mDPData.ACorrelationType)
            {
                // BuiltIn has no body of its own and falls into FixedValue, so both call
                // mADPDelegate with the velocity matrix.
                case HXCorrelationTypes.BuiltIn:

                case HXCorrelationTypes.FixedValue:
                    {
                        outDP = mADPDelegate(airInputs, inVAir);
                    } break;

                // All three routes call a delegate that receives only the inputs, so the velocity
                // matrix is not passed on this path.
                case HXCorrelationTypes.External:
                case HXCorrelationTypes.UserPlugin:
                case HXCorrelationTypes.External_JacobiAir:
                    {
                        outDP = mADPExternalDelegate(airInputs);
                    } break;

                case HXCorrelationTypes.UserPolynomial:
                    {
                        // The polynomial sees only the average air velocity; the velocity matrix
                        // is not used on this path.
                        outDP = mADPPolynomial.EvaluateDPCorrelationSI(airInputs.AirAvgVelocity);
                    } break;

                // These types leave outDP at 0, so the method returns 0 whatever the factor.
                case HXCorrelationTypes.UserPointListPhysicalInput:
                    break;
                case HXCorrelationTypes.UserPointListVariableInput:
                    break;
                case HXCorrelationTypes.External_JacobiRefrig:
                    break;
                case HXCorrelationTypes.Schmidt:
                    break;
            }

            //The factor is used to scale the DP
            return outDP * mDPData.AFactor;
        }//GetAirDP

        /// <summary>
        /// Unlike GetAirDP, there is no shortcut for a zero factor. The chosen source still runs,
        /// and its result is multiplied by AWetFactor.
        /// </summary>
        public double GetAirWetDP(AirHTCDPInputs airInputs, Double[,] inVAir)
        {
            double outDP = 0;

            airInputs.UserParameter1 = mDPData.AWetUserParameter1;
            airInputs.UserParameter2 = mDPData.AWetUserParameter2;

            switch (mDPData.AWetCorrelationType)
            {
                case HXCorrelationTypes.BuiltIn:

                case HXCorrelationTypes.FixedValue:
                    {
                        outDP = mAWetDPDelegate(airInputs, inVAir);
                    } break;

                // External, UserPlugin and External_JacobiAir reach the external delegate here.
                case HXCorrelationTypes.External:
                case HXCorrelationTypes.UserPlugin:
                case HXCorrelationTypes.External_JacobiAir:
                    {
                        outDP = mAWetDPExternalDelegate(airInputs);
                    } break;

                case HXCorrelationTypes.UserPolynomial:
                    {
                        outDP = mAWetDPPolynomial.EvaluateDPCorrelationSI(airInputs.AirAvgVelocity);
                    } break;

                case HXCorrelationTypes.UserPointListPhysicalInput:
                    break;
                case HXCorrelationTypes.UserPointListVariableInput:
                    break;
                case HXCorrelationTypes.External_JacobiRefrig:
                    break;
                case HXCorrelationTypes.Schmidt:
                    break;
            }


            //The factor is used to scale the DP
            return outDP * mDPData.AWetFactor;
        }
        
        /// <summary>
        /// Fills outHTC in place, and each branch scales by AFactor. Types that match no branch
        /// leave outHTC untouched. On the external path, inVAir is read at every outHTC index, so
        /// it must be at least as large.
        /// </summary>
        public void GetAirHTC(AirHTCDPInputs airInputs, Double[,] inVAir, Double[,] outHTC)
        {
            if (mHTCData.ACorrelationType == HXCorrelationTypes.BuiltIn)
            {
                // The aggregate writes raw values and the loop scales them; for example, a cell of
                // 50 with factor 1.2 becomes 60. Bounds come from GetLowerBound and GetUpperBound,
                // so arrays with nonzero lower bounds also work.
                mAHTCDelAggregate(airInputs, inVAir, outHTC);

                //Multiply all the entries of the htc matrix with the factor
                for (int i = outHTC.GetLowerBound(0); i <= outHTC.GetUpperBound(0); i++)
                    for (int j = outHTC.GetLowerBound(1); j <= outHTC.GetUpperBound(1); j++)
                        outHTC[i, j] = outHTC[i, j] * mHTCData.AFactor;


            }//BuiltIn
            else if (mHTCData.ACorrelationType == HXCorrelationTypes.FixedValue)
            {
                // The factor is applied before the fill, so AValue 40 with AFactor 0.9 puts 36 in
                // every cell. The j factor is derived from that scaled 36.
                double value = mHTCData.AFactor * mHTCData.AValue;

                //Copy jFactor to the CalculatedjFactor field for output
                airInputs.CalculatedjFactor = CorrelationUtilities.GetAirjFromHTC(airInputs, inVAir, value);

                //"adj" the htc with the factor
                for (int i = outHTC.GetLowerBound(0); i <= outHTC.GetUpperBound(0); i++)
                    for (int j = outHTC.GetLowerBound(1); j <= outHTC.GetUpperBound(1); j++)
                        outHTC[i, j] = value;

            }
            else if (mHTCData.ACorrelationType == HXCorrelationTypes.UserPolynomial)
            {

                // The polynomial maps each cell's velocity to an HTC before scaling.
                mAHTCPolynomial.EvaluateVelocityHTCCorrelationSI(inVAir, outHTC);

                //Multiply all the entries of the htc matrix with the factor
                for (int i = outHTC.GetLowerBound(0); i <= outHTC.GetUpperBound(0); i++)
                    for (int j = outHTC.GetLowerBound(1); j <= outHTC.GetUpperBound(1); j++)
                        outHTC[i, j] = outHTC[i, j] * mHTCData.AFactor;

            }
            else if (mHTCData.ACorrelationType == HXCorrelationTypes.External || mHTCData.ACorrelationType == HXCorrelationTypes.External_JacobiAir || mHTCData.ACorrelationType == HXCorrelationTypes.UserPlugin)
            {
                // External air delegates see one cell at a time. Velocity and indices are written
                // into the shared inputs object before each call, so after the loop it holds the
                // last cell's values.
                airInputs.UserParameter1 = mHTCData.AUserParameter1;
                airInputs.UserParameter2 = mHTCData.AUserParameter2;

                for (int i = outHTC.GetLowerBound(0); i <= outHTC.GetUpperBound(0); i++)
                    for (int j = outHTC.GetLowerBound(1); j <= outHTC.GetUpperBound(1); j++)
                    {
                        airInputs.AirSegmentVelocity = inVAir[i, j];
                        airInputs.TubeIndex = i;
                        airInputs.SegmentIndex = j;
                        outHTC[i, j] = mAHTCExternalDelegate(airInputs) * mHTCData.AFactor;
                    }
            }
        }//GetAirHTC
        
        /// <summary>
        /// Wet counterpart of GetAirHTC. The condensate matrix goes only to the built-in aggregate
        /// delegate.
        /// </summary>
        public void GetAirWetHTC(AirHTCDPInputs airInputs, Double[,] inVAir, Double[,] outHTC, Double[,] Condensate)
        {
            if (mHTCData.AWetCorrelationType == HXCorrelationTypes.BuiltIn)
            {
                mAWetHTCDelAggregate(airInputs, inVAir, outHTC, Condensate);

                //Multiply all the entries of the htc matrix with the factor
                for (int i = outHTC.GetLowerBound(0); i <= outHTC.GetUpperBound(0); i++)
                    for (int j = outHTC.GetLowerBound(1); j <= outHTC.GetUpperBound(1); j++)
                        outHTC[i, j] = outHTC[i, j] * mHTCData.AWetFactor;


            }//BuiltIn
            else if (mHTCData.AWetCorrelationType == HXCorrelationTypes.FixedValue)
            {

                // Scaled first, as in GetAirHTC, so the stored j factor reflects the factored
                // value.
                double value = mHTCData.AWetFactor * mHTCData.AWetValue;

                //Copy jFactor to the CalculatedjFactor field for output
                airInputs.CalculatedjFactor = CorrelationUtilities.GetAirjFromHTC(airInputs, inVAir, value);

                //"adj" the htc with the factor
                for (int i = outHTC.GetLowerBound(0); i <= outHTC.GetUpperBound(0); i++)
                    for (int j = outHTC.GetLowerBound(1); j <= outHTC.GetUpperBound(1); j++)
                        outHTC[i, j] = value; 

            }
            else if (mHTCData.AWetCorrelationType == HXCorrelationTypes.UserPolynomial)
            {

                mAWetHTCPolynomial.EvaluateVelocityHTCCorrelationSI(inVAir, outHTC);

                //Multiply all the entries of the htc matrix with the factor
                for (int i = outHTC.GetLowerBound(0); i <= outHTC.GetUpperBound(0); i++)
                    for (int j = outHTC.GetLowerBound(1); j <= outHTC.GetUpperBound(1); j++)
                        outHTC[i, j] = outHTC[i, j] * mHTCData.AWetFactor;

            }
            else if (mHTCData.AWetCorrelationType == HXCorrelationTypes.External || mHTCData.AWetCorrelationType == HXCorrelationTypes.External_JacobiAir)
            {
                // The wet user parameters replace whatever the inputs carried before the per-cell
                // loop.
                airInputs.UserParameter1 = mHTCData.AWetUserParameter1;
                airInputs.UserParameter2 = mHTCData.AWetUserParameter2;

                for (int i = outHTC.GetLowerBound(0); i <= outHTC.GetUpperBound(0); i++)
                    for (int j = outHTC.GetLowerBound(1); j <= outHTC.GetUpperBound(1); j++)
                    {
                        // The segment velocity and the tube and segment indices are set per cell.
                        airInputs.AirSegmentVelocity = inVAir[i, j];
                        airInputs.TubeIndex = i;
                        airInputs.SegmentIndex = j;
                        outHTC[i, j] = mAWetHTCExternalDelegate(airInputs) * mHTCData.AWetFactor;
                    }
            }
        }//GetAirWetHTC
        
        /// <summary>
        /// Has no type dispatch. It calls whatever InitializeFinEfficiency bound, then scales every
        /// cell by FinEffFactor; for example, 0.9 with factor 0.95 gives 0.855.
        /// </summary>
        public void GetFinEfficiency(FinEfficiencyInputs inFin, Double[,] inHTCAir, Double[,] outFinEff)
        {
            mFinEfficincyDelAggregate(inFin, inHTCAir, outFinEff);
            //Multiply all the entries of the fin efficiency matrix with the factor
            for (int i = outFinEff.GetLowerBound(0); i <= outFinEff.GetUpperBound(0); i++)
                for (int j = outFinEff.GetLowerBound(1); j <= outFinEff.GetUpperBound(1); j++)
                    outFinEff[i, j] = outFinEff[i, j] * mFinData.FinEffFactor;
        }//GetFinEfficiency

        /// <summary>
        /// A zero factor returns 0 without evaluating. An External bend type calls the external
        /// delegate, every other type calls the delegate from InitializeBendDP, and the result is
        /// scaled by RLFactor.
        /// </summary>
        public double GetRLBendDP(RefrigerantHTCDPInputs bendInputs)
        {
            if (mBendDPData.RLFactor == 0)
                return 0;

            double outDP = 0;

            if (mBendDPData.RLCorrelationType == HXCorrelationTypes.External)
            {
                outDP = mRLBendDPExternalDelegate(bendInputs);
            }
            else
            {
                outDP = mRLBendDPDelegate(bendInputs);
            }

            //The factor is used to scale the DP
            return outDP * mBendDPData.RLFactor;
        }//GetRLBendDP

        /// <summary>
        /// Vapor counterpart, scaled by RVFactor and skipped when that factor is 0.
        /// </summary>
        public double GetRVBendDP(RefrigerantHTCDPInputs bendInputs)
        {
            if (mBendDPData.RVFactor == 0)
                return 0;

            double outDP = 0;

            if (mBendDPData.RVCorrelationType == HXCorrelationTypes.External)
            {
                outDP = mRVBendDPExternalDelegate(bendInputs);
            }
            else
            {
                outDP = mRVBendDPDelegate(bendInputs);
            }

            //The factor is used to scale the DP
            return outDP * mBendDPData.RVFactor;
        }//GetRVBendDP

        /// <summary>
        /// Two-phase counterpart, scaled by RTPFactor and skipped when that factor is 0.
        /// </summary>
        public double GetRTPBendDP(RefrigerantHTCDPInputs bendInputs)
        {
            if (mBendDPData.RTPFactor == 0)
                return 0;

            double outDP = 0;

            if (mBendDPData.RTPCorrelationType == HXCorrelationTypes.External)
            {
                outDP = mRTPBendDPExternalDelegate(bendInputs);
            }
            else
            {
                outDP = mRTPBendDPDelegate(bendInputs);
            }

            //The factor is used to scale the DP
            return outDP * mBendDPData.RTPFactor;
        }//GetRTPBendDP

        //Methods for evaluating polynomials
        private Double EvaluateRHTCPolynomial(CorrelationPolynomial cp, RefrigerantHTCDPInputs inputs)
        {
            // Chooses the polynomial's argument from its input type. Mass flow rate is used
            // directly; mass flux comes from CorrelationUtilities.GetMassFlux with inputs.TubeID.
            // Any other input type gives 0.
            Double outHTC = 0.0;
            if (cp.CorrelationInputType == CorrelationPolynomialInputType.MassflowRate)
                outHTC = cp.EvaluateHTCCorrelationSI(inputs.MassFlowRate);
            else if (cp.CorrelationInputType == CorrelationPolynomialInputType.MassFlux)
                outHTC = cp.EvaluateHTCCorrelationSI(CorrelationUtilities.GetMassFlux(inputs.MassFlowRate, inputs.TubeID));
            return outHTC;

        }//EvaluateRHTCPolynomial

        //Methods for evaluating polynomials
        private Double EvaluateRDPPolynomial(CorrelationPolynomial cp, RefrigerantHTCDPInputs inputs)
        {
            // Same argument choice for DP: raw mass flow rate or the mass flux derived from it,
            // and 0 for other input types.
            Double outDP = 0.0;
            if (cp.CorrelationInputType == CorrelationPolynomialInputType.MassflowRate)
                outDP = cp.EvaluateDPCorrelationSI(inputs.MassFlowRate);
            else if (cp.CorrelationInputType == CorrelationPolynomialInputType.MassFlux)
                outDP = cp.EvaluateDPCorrelationSI(CorrelationUtilities.GetMassFlux(inputs.MassFlowRate, inputs.TubeID));
            return outDP;

        }//EvaluateRDPPolynomial

        /// <summary>
        /// User parameters are copied only for the External type; UserPlugin and the refrigerant
        /// external variant see whatever values the inputs already held. There is no zero-factor
        /// shortcut, so the correlation runs and a factor of 0 then zeroes the result.
        /// </summary>
        public double GetRLHTC(RefrigerantHTCDPInputs htcInputs)
        {
            double outHTC = 0;

            if (mHTCData.RLCorrelationType == HXCorrelationTypes.External)
            {
                htcInputs.UserParameter1 = mHTCData.RLUserParameter1;
                htcInputs.UserParameter2 = mHTCData.RLUserParameter2;
            }

            // Dispatch on the stored type picks the built-in delegate, the external one or the
            // polynomial.
            outHTC = CalculateRefrigerantHTC(htcInputs, mHTCData.RLCorrelationType, mRLHTCExternalDelegate, mRLHTCDelegate, mRLHTCPolynomial);

            //The factor is used to scale the HTC
            return outHTC * mHTCData.RLFactor;
        }//GetRLHTC

        public double GetRVHTC(RefrigerantHTCDPInputs htcInputs)
        {
            double outHTC = 0;

            if (mHTCData.RVCorrelationType == HXCorrelationTypes.External)
            {
                htcInputs.UserParameter1 = mHTCData.RVUserParameter1;
                htcInputs.UserParameter2 = mHTCData.RVUserParameter2;
            }
            outHTC = CalculateRefrigerantHTC(htcInputs, mHTCData.RVCorrelationType, mRVHTCExternalDelegate, mRVHTCDelegate, mRVHTCPolynomial);

            //The factor is used to scale the HTC
            return outHTC * mHTCData.RVFactor;
        }//GetRVHTC

        public double GetRTPHTC(RefrigerantHTCDPInputs htcInputs)
        {
            double outHTC = 0;

            if (mHTCData.RTPCorrelationType == HXCorrelationTypes.External)
            {
                htcInputs.UserParameter1 = mHTCData.RTPUserParameter1;
                htcInputs.UserParameter2 = mHTCData.RTPUserParameter2;
            }
            outHTC = CalculateRefrigerantHTC(htcInputs, mHTCData.RTPCorrelationType, mRTPHTCExternalDelegate, mRTPHTCDelegate, mRTPHTCPolynomial);

            //The factor is used to scale the HTC
            return outHTC * mHTCData.RTPFactor;
        }//GetRTPHTC


       
        /// <summary>
        /// Shared dispatch for the three refrigerant DP getters. BuiltIn falls through to
        /// FixedValue and uses the built-in delegate, and the polynomial path goes through
        /// EvaluateRDPPolynomial. The point-list and air-only types return 0 unscaled, which the
        /// caller then multiplies by its factor.
        /// </summary>
        private double CalculateRefrigerantDP(RefrigerantHTCDPInputs inputs, HXCorrelationTypes correlationType, RefrigerantHTCDPDelegate external, RefrigerantHTCDPDelegate internalDelegate, CorrelationPolynomial correlationPolynomial)
        {
            double outDP = 0.0;

            switch (correlationType)
            {
                case HXCorrelationTypes.BuiltIn:

                case HXCorrelationTypes.FixedValue:
                    {
                        outDP = internalDelegate(inputs);
                    } break;

                // External_JacobiRefrig is routed to the external delegate for DP, as it is for
                // HTC.
                case HXCorrelationTypes.External:
                case HXCorrelationTypes.UserPlugin:
                case HXCorrelationTypes.External_JacobiRefrig:
                    {
                        outDP = external(inputs);
                    } break;

                case HXCorrelationTypes.UserPolynomial:
                    {
                        outDP = EvaluateRDPPolynomial(correlationPolynomial, inputs);
                    } break;

                case HXCorrelationTypes.UserPointListVariableInput:
                    break;
                case HXCorrelationTypes.UserPointListPhysicalInput:
                    break;
                case HXCorrelationTypes.Schmidt:
                    break;
                case HXCorrelationTypes.External_JacobiAir:
                    break;
            }

            return outDP;
        }//CalculateRefrigerantDP

        /// <summary>
        /// HTC twin of CalculateRefrigerantDP with the same routing. The result is unscaled, and
        /// each getter applies its own factor.
        /// </summary>
        private double CalculateRefrigerantHTC(RefrigerantHTCDPInputs inputs, HXCorrelationTypes correlationType, RefrigerantHTCDPDelegate external, RefrigerantHTCDPDelegate internalDelegate, CorrelationPolynomial correlationPolynomial)
        {
            double outHTC = 0.0;

            switch (correlationType)
            {
                case HXCorrelationTypes.BuiltIn:

                case HXCorrelationTypes.FixedValue:
                    {
                        outHTC = internalDelegate(inputs);
                    } break;

                case HXCorrelationTypes.External:
                case HXCorrelationTypes.UserPlugin:
                case HXCorrelationTypes.External_JacobiRefrig:
                    {
                        outHTC = external(inputs);
                    } break;

                case HXCorrelationTypes.UserPolynomial:
                    {
                        outHTC = EvaluateRHTCPolynomial(correlationPolynomial, inputs);
                    } break;

                case HXCorrelationTypes.UserPointListVariableInput:
                    break;

                case HXCorrelationTypes.UserPointListPhysicalInput:
                    break;

                case HXCorrelationTypes.Schmidt:
                    break;

                case HXCorrelationTypes.External_JacobiAir:
                    break;

            }

            return outHTC;

        }//CalculateRefrigerantHTC


        
        /// <summary>
        /// Liquid DP dispatches through CalculateRefrigerantDP and is then scaled; for example,
        /// 1200 with RLFactor 1.1 gives 1320.
        /// </summary>
        public double GetRLDP(RefrigerantHTCDPInputs dpInputs)
        {
            double outDP = 0;

            if (mDPData.RLCorrelationType == HXCorrelationTypes.External)
            {
                dpInputs.UserParameter1 = mDPData.RLUserParameter1;
                dpInputs.UserParameter2 = mDPData.RLUserParameter2;
            }
            outDP = CalculateRefrigerantDP(dpInputs, mDPData.RLCorrelationType, mRLDPExternalDelegate, mRLDPDelegate, mRLDPPolynomial);

            //The factor is used to scale the DP
            return outDP * mDPData.RLFactor;
        }//GetRLDP

        /// <summary>
        /// Vapor DP follows the same path with the vapor fields and RVFactor.
        /// </summary>
        public double GetRVDP(RefrigerantHTCDPInputs dpInputs)
        {
            double outDP = 0;

            if (mDPData.RVCorrelationType == HXCorrelationTypes.External)
            {
                dpInputs.UserParameter1 = mDPData.RVUserParameter1;
                dpInputs.UserParameter2 = mDPData.RVUserParameter2;
            }

            outDP = CalculateRefrigerantDP(dpInputs, mDPData.RVCorrelationType, mRVDPExternalDelegate, mRVDPDelegate, mRVDPPolynomial);

            //The factor is used to scale the DP
            return outDP * mDPData.RVFactor;
        }//GetRVDP

        public double GetRTPDP(RefrigerantHTCDPInputs dpInputs)
        {
            double outDP = 0;

            if (mDPData.RTPCorrelationType == HXCorrelationTypes.External)
            {
                dpInputs.UserParameter1 = mDPData.RTPUserParameter1;
                dpInputs.UserParameter2 = mDPData.RTPUserParameter2;
            }

            outDP = CalculateRefrigerantDP(dpInputs, mDPData.RTPCorrelationType, mRTPDPExternalDelegate, mRTPDPDelegate, mRTPDPPolynomial);

            //The factor is used to scale the DP
            return outDP * mDPData.RTPFactor;
        }//GetRTPDP

        /// <summary>
        /// No type dispatch: it calls the delegate bound by InitializeVoidFraction and scales by
        /// RTPFactor.
        /// </summary>
        public double GetVoidFraction(VoidFractionInputs vfInputs)
        {
            return mVFDelegate(vfInputs) * mVoidFractionData.RTPFactor;
        }//GetVoidFraction

        /// <summary>
        /// Header expansion getters call their delegates directly and scale by the expansion data's
        /// per-phase factor. They rely on InitializeAllHeaderDP having set that group.
        /// </summary>
        public double GetRLHeaderExpansionDP(RefrigerantHTCDPInputs dpInputs)
        {
            return mRLHeaderExpansionDPDelegate(dpInputs) * mHeaderExpansionDPData.RLFactor;
        }

        public double GetRTPHeaderExpansionDP(RefrigerantHTCDPInputs dpInputs)
        {
            return mRTPHeaderExpansionDPDelegate(dpInputs) * mHeaderExpansionDPData.RTPFactor;
        }

        public double GetRVHeaderExpansionDP(RefrigerantHTCDPInputs dpInputs)
        {
            return mRVHeaderExpansionDPDelegate(dpInputs) * mHeaderExpansionDPData.RVFactor;
        }






        /// <summary>
        /// Entry-expansion getters, used by GetHeaderEntryExpansionDP, follow the same pattern with
        /// the entry-expansion data's factors.
        /// </summary>
        public double GetRLHeaderEntryExpansionDP(RefrigerantHTCDPInputs dpInputs)
        {
            return mRLHeaderEntryExpansionDPDelegate(dpInputs) * mHeaderEntryExpansionDPData.RLFactor;
        }

        public double GetRTPHeaderEntryExpansionDP(RefrigerantHTCDPInputs dpInputs)
        {
            return mRTPHeaderEntryExpansionDPDelegate(dpInputs) * mHeaderEntryExpansionDPData.RTPFactor;
        }

        public double GetRVHeaderEntryExpansionDP(RefrigerantHTCDPInputs dpInputs)
        {
            return mRVHeaderEntryExpansionDPDelegate(dpInputs) * mHeaderEntryExpansionDPData.RVFactor;
        }



        /// <summary>
        /// Exit-contraction getters, used by GetHeaderExitContractionDP, scale by that group's
        /// factors.
        /// </summary>
        public double GetRLHeaderExitContractionDP(RefrigerantHTCDPInputs dpInputs)
        {
            return mRLHeaderExitContractionDPDelegate(dpInputs) * mHeaderExitContractionDPData.RLFactor;
        }

        public double GetRTPHeaderExitContractionDP(RefrigerantHTCDPInputs dpInputs)
        {
            return mRTPHeaderExitContractionDPDelegate(dpInputs) * mHeaderExitContractionDPData.RTPFactor;
        }

        public double GetRVHeaderExitContractionDP(RefrigerantHTCDPInputs dpInputs)
        {
            return mRVHeaderExitContractionDPDelegate(dpInputs) * mHeaderExitContractionDPData.RVFactor;
        }





        //Methods for header contraction

        public double GetRLHeaderContractionDP(RefrigerantHTCDPInputs dpInputs)//gets RL header contraction dp
        {
            // Contraction DP comes from the fixed methods bound by InitializeHeaderContractionDP
            // or InitializeAllHeaderDP and is scaled by the contraction data's liquid factor.
            double dp = mRLHeaderContractionDPDelegate(dpInputs);
            return dp * mHeaderContractionDPData.RLFactor;
        }//end double getRLHeader ConractionDP


        public double GetRTPHeaderContractionDP(RefrigerantHTCDPInputs dpInputs)//gets RTP header contraction dp
        {
            double dp = mRTPHeaderContractionDPDelegate(dpInputs);
            return dp * mHeaderContractionDPData.RTPFactor;
        }//end double getRTPHeader Conraction

        public double GetRVHeaderContractionDP(RefrigerantHTCDPInputs dpInputs)//gets RV header contraction dp
        {
            double dp = mRVHeaderContractionDPDelegate(dpInputs);
            return dp * mHeaderContractionDPData.RVFactor;
        }//end double getRVHeader ConractionDP


        /// <summary>
        /// Header DP reuses the in-tube liquid DP, so it follows the correlations and factors set
        /// by InitializeDP rather than any header data.
        /// </summary>
        public double GetRLHeaderDP(RefrigerantHTCDPInputs dpInputs) 
        {
            return GetRLDP(dpInputs);
        }//end double getRLHeader DP


        public double GetRTPHeaderDP(RefrigerantHTCDPInputs dpInputs) 
        {
            return GetRTPDP(dpInputs);
        }//end double getRTPHeader DP

        public double GetRVHeaderDP(RefrigerantHTCDPInputs dpInputs) 
        {
            return GetRVDP(dpInputs);
        }//end double getRVHeader DP

        #endregion

        #region External Correlation Loaders

        /// <summary>
        /// Checks that a file loads and holds classes implementing the interface, and fills
        /// classList with those types. classList is cleared and filled only on success, so a
        /// failure leaves its earlier contents. Every failure becomes false with a message, never
        /// an exception.
        /// </summary>
        public static bool ValidateExternalCorrelationLibrary(string libraryPath, ArrayList classList, ref string message)
        {
            try
            {
                Type[] aTypes = ReflectionHelper.GetInterfaceClassList(libraryPath, typeof(IHXTFMCCorrelations));

                if (aTypes.Length == 0)
                {
                    message = "The library does not contain any classes that implement the external correlation interface : " + typeof(IHXTFMCCorrelations).FullName;
                    return false;
                }

                classList.Clear();
                classList.AddRange(aTypes);
                return true;
            }
            catch (BadImageFormatException)
            {
                // Reached when the file is not a loadable assembly. This handler comes before the
                // general one, which covers any other failure.
                message = "File is not a valid assembly file.";
                return false;
            }
            catch (Exception exp)
            {
                message = exp.Message;
                return false;
            }
        } //ValidateExternalCorrelationLibrary    
        
        /// <summary>
        /// Loads the external correlations using the class name specified
        /// </summary>
        public static bool LoadExternalCorrelation(string libraryPath, string className, ref IHXTFMCCorrelations corr, ref string message)
        {
            object instance = null;
            // corr is cleared first, so it stays null on every false return.
            corr = null;

            // Creation goes through ReflectionHelper by library path and class name. A false
            // result becomes a message naming both.
            if (!ReflectionHelper.GetInterfaceInstance(libraryPath, className, typeof(IHXTFMCCorrelations), true, out instance))
            {
                message = "Failed to create instance of specified class : " + className + System.Environment.NewLine + " from Library : " + libraryPath;
                return false;
            }

            // A successful helper call can still yield null, which is reported separately.
            if (instance == null)
            {
                message = "Unable to create instance of specified class. Activator returned null.";
                return false;
            }

            corr = (IHXTFMCCorrelations)instance;

            return true;
        }//LoadExternalCorrelation

        /// <summary>
        /// Loads the external correlations using the first valid class in the library
        /// </summary>
        public static bool LoadExternalCorrelation(string libraryPath, ref IHXTFMCCorrelations corr, ref string message)
        {
            // Only the instantiation loop is inside the try block. Exceptions thrown while loading
            // the file or listing its types reach the caller instead of becoming false.
            corr = null;

            //Load the library
            Assembly correlationsAssembly = Assembly.LoadFile(libraryPath);

            if (correlationsAssembly == null)
            {
                message = "Invalid library for external correlation.";
                return false;
            }

            //Get all the type defined in this assembly
            Type[] typesinCorrelation = correlationsAssembly.GetTypes();

            // A library with no types at all is rejected.
            if (typesinCorrelation.Length < 1)
            {
                message = "External correlation library does not contain any classes.";
                return false;
            }
            else
            {
                try
                {
                    // Iterate through the list of types.
                    foreach (Type type in typesinCorrelation)
                    {
                        // Takes the first public class implementing the interface, in the order
                        // GetTypes returns them. Activator.CreateInstance needs a public
                        // parameterless constructor, and a failure there is traced and returns
                        // false.
                        if (type.IsClass && type.IsPublic && typeof(IHXTFMCCorrelations).IsAssignableFrom(type))
                        {
                            corr = Activator.CreateInstance(type) as IHXTFMCCorrelations;
                            break;
                        }
                    }//foreach Type type in typesinCorrelation

                } //try
                catch (Exception exp)
                {
                    message = "Failed to create and cast a Correlations class";
                    Trace.WriteLine(exp.Message + Environment.NewLine + (exp.StackTrace == null ? "" : exp.StackTrace));
                    return false;
                }

                // If no class qualifies, corr stays null and the method returns false.
                if (corr == null)
                {
                    message = "External library does not contain any external correlations";
                    return false;
                }

                return true;                
            }            
        }//LoadExternalCorrelation
        #endregion        
    }//class HTXTFMCCorrelations
}//namespace
