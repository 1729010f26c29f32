/*
 * Holds the summary results of one coil heat exchanger run as plain fields behind get/set
 * properties, together with an error code and message that mark the run as a success or a failure.
 * A result is built either empty, which gives error code zero and so success, or with an error
 * code and message; the caller then fills the properties, can reset a subset with Clear, and
 * checks Success before trusting the numbers. SensibleHeatRatio is the only derived value, and it
 * is worked out on each read from two stored loads. Clone gives a memberwise copy, and since every
 * field is a double, an int or the one string, the copy shares no mutable state with the source.
 */
using System;
using System.Runtime.InteropServices;

namespace MELTEREN.IXSATOR
{
    /// <summary>
    /// This class stores coil results overall information
    /// </summary>
    [Serializable]
    [ClassInterface(ClassInterfaceType.AutoDual)]
    public class HXCoilResultsOverall : ICloneable
    {
        private double mRefrigerantCharge;
        private double mHeatLoad;
        private double mSensibleHeatLoad;
        private double mLatentHeatLoad;
        /// <summary>
        /// The only field with a non-zero start value, so an unfilled result scales by 1.0 rather
        /// than 0; Clear does not touch it, so it keeps whatever was last set.
        /// </summary>
        private double mAreaEnhancementFactor = 1.0;
        /// <summary>
        /// Backs the HeatLoadAbsSum property; the field and property names differ, which matters
        /// for binary serialization (keyed by field name) versus XML serialization (keyed by
        /// property name).
        /// </summary>
        private double mAbsSumHeatLoad;
        private double mCondensate;
        private double mTubeCondensate;
        private double mAvgRDP;
        private double mAvgADP;
        private double mTotalAirDP;
        private double mAirSystemResistanceDP;

        private double mAvgAHTC;
        private double mAvgRHTC;
        private double mAvgRLHTC;
        private double mAvgRTPHTC;
        private double mAvgRVHTC;
        private double mAvgFinEfficiency;
        private double mAvgFinEffectiveness;
        private double mAvgTwoPhaseTemperature;
        private double mPrimaryHTArea;
        private double mSecondaryHTArea;
        private double mRefrigerantHTArea;
        private double mAvgSaturationTemperatureDrop;

        private double mTotalHTArea;
        private double mCoilFaceArea;

        /// <summary>
        /// These four percentages back PercentCoilLiquid, PercentCoilTwoPhase, PercentCoilVapor and
        /// PercentCoilUnused; nothing here checks that they add up to 100 or stay in range.
        /// </summary>
        private double mPercentCoilL;
        private double mPercentCoilTP;
        private double mPercentCoilV;
        private double mPercentCoilPluggedUnused;

        private double mTubeMatlVolume;
        private double mTubeMatlMass;
        private double mFinMatlVolume;
        private double mFinMatlMass;

        /// <summary>
        /// Protected rather than private, so derived result classes can write these directly and
        /// skip the property setters; the same holds for the other protected fields below.
        /// </summary>
        protected double mUALiquidPhase;
        protected double mUAVaporPhase;

        private double mTubeInternalVolume;
        protected double mUATwoPhase;

        private double mRLHeatLoad;
        private double mRVHeatLoad;
        private double mRTPHeatLoad;
        private double mRLCharge;
        private double mRTPCharge;
        private double mRVCharge;

        private double mTimeRequired;
        private double mFanPower;
        /// <summary>
        /// Backs the FanPowerCharacteristic property, not a property of the same name.
        /// </summary>
        private double mFanPowerSimple;

        /// <summary>
        /// An int counter, left at its last value by Clear.
        /// </summary>
        protected int mIterationCount;

        private double mHeatDensity;
        
        private double mCoilVolume;
        private double mHeatLoadPerUnitFaceArea;
        private double mHXInternalVolume;

        private double mCoilLength;
        private double mCoilHeight;
        private double mCoilDepth;

        protected double mAvgAirHTCRe;
        protected double mAvgAirDPRe;

        protected double mAvgAirfFactor;
        protected double mAvgAirjFactor;

        private double mCoilCost;
        private double mSimpleCost;
        private double mOverallOutletSatDelta;

        private double mAirVolumeFlowRate;
        private double mAirVolumeFlowRateStd;
        private double mFinSheetAreaRatio;
        private double mAirMassFlowRate;

        private double mAvgAOutTemperature;
        /// <summary>
        /// Backs the AvgAOutWetBulb property; the property name is what XML output shows, the field
        /// name is what binary serialization stores.
        /// </summary>
        private double mAvgAOutWebBulb;
        private double mAvgAOutRH;
        private double mAvgAOutEnthalpy;
        private double mAvgROutTemperature;
        protected double mAvgROutPressure;
        protected double mAvgROutEnthalpy;
        protected double mAvgROutQuality;
        private double mRefrigerantMassflowRate;

        protected double mARI410Ap;
        protected double mARI410As;

        protected double mOverallHXEffectiveness;
        private double mAvgRInPressure;
        private double mAvgRInEnthalpy;
        private double mAvgRInTemperature;
        private double mAvgRInQuality;
        private double mAvgRInSatDelta;

        /// <summary>
        /// The three residual and balance values are among those Clear sets back to zero.
        /// </summary>
        private double mSuccessiveAirResidual;
        private double mRefrigerantHydraulicResidual;
        private double mOverallEnergyBalance;
        /// <summary>
        /// Zero is the success value tested by Success, so the parameterless constructor yields a
        /// successful, all-zero result.
        /// </summary>
        private int mErrorCode;

        private string mErrorMessage = "";

        //
        // Data access methods
        //
        #region Accessors

        public HXCoilResultsOverall()
        {
        }

        /// <summary>
        /// Builds a result that carries only an error; a non-zero errorCode makes Success return
        /// false, while passing 0 gives a success that still holds the message.
        /// </summary>
        public HXCoilResultsOverall(int errorCode, string message)
        {
            mErrorCode = errorCode;
            mErrorMessage = message;
        }

        /// <summary>
        /// Every property from here to the end of the accessors reads and writes its field with no
        /// checks, so negative, NaN or infinite values are stored as given.
        /// </summary>
        public double RefrigerantCharge
        {
            set { mRefrigerantCharge = value; }
            get { return mRefrigerantCharge; }
        }

        public double HeatLoad
        {
            set { mHeatLoad = value; }
            get { return mHeatLoad; }
        }

        public double SensibleHeatLoad
        {
            set { mSensibleHeatLoad = value; }
            get { return mSensibleHeatLoad; }
        }

        public double LatentHeatLoad
        {
            set { mLatentHeatLoad = value; }
            get { return mLatentHeatLoad; }
        }

        public double AreaEnhancementFactor
        {
            set { mAreaEnhancementFactor = value; }
            get { return mAreaEnhancementFactor; }
        }

        public double HeatLoadAbsSum
        {
            set { mAbsSumHeatLoad = value; }
            get { return mAbsSumHeatLoad; } //Q n-1
        }

        public double Condensate
        {
            set { mCondensate = value; }
            get { return mCondensate; }
        }

        public double TubeCondensate
        {
            set { mTubeCondensate = value; }
            get { return mTubeCondensate; }
        }

        public double AvgRDP
        {
            set { mAvgRDP = value; }
            get { return mAvgRDP; }
        }

        public double AvgADP
        {
            set { mAvgADP = value; }
            get { return mAvgADP; }
        }

        public double TotalAirDP
        {
            set { mTotalAirDP = value; }
            get { return mTotalAirDP; }
        }

        public double AirSystemResistanceDP
        {
            set { mAirSystemResistanceDP = value; }
            get { return mAirSystemResistanceDP; }
        }

        public double AvgAHTC
        {
            set { mAvgAHTC = value; }
            get { return mAvgAHTC; }
        }

        public double AvgRHTC
        {
            set { mAvgRHTC = value; }
            get { return mAvgRHTC; }
        }

        public double AvgRLHTC
        {
            set { mAvgRLHTC = value; }
            get { return mAvgRLHTC; }
        }

        public double AvgRTPHTC
        {
            set { mAvgRTPHTC = value; }
            get { return mAvgRTPHTC; }
        }

        public double AvgRVHTC
        {
            set { mAvgRVHTC = value; }
            get { return mAvgRVHTC; }
        }

        public double AvgFinEfficiency
        {
            set { mAvgFinEfficiency = value; }
            get { return mAvgFinEfficiency; }
        }

        public double AvgFinEffectiveness
        {
            set { mAvgFinEffectiveness = value; }
            get { return mAvgFinEffectiveness; }
        }

        public double AvgTwoPhaseTemperature
        {
            set { mAvgTwoPhaseTemperature = value; }
            get { return mAvgTwoPhaseTemperature; }
        }

        public double PrimaryHTArea
        {
            set { mPrimaryHTArea = value; }
            get { return mPrimaryHTArea; }
        }

        public double SecondaryHTArea
        {
            set { mSecondaryHTArea = value; }
            get { return mSecondaryHTArea; }
        }

        public double RefrigerantHTArea
        {
            set { mRefrigerantHTArea = value; }
            get { return mRefrigerantHTArea; }
        }

        public double AvgSaturationTemperatureDrop
        {
            set { mAvgSaturationTemperatureDrop = value; }
            get { return mAvgSaturationTemperatureDrop; }
        }

        public double TotalHTArea
        {
            set { mTotalHTArea = value; }
            get { return mTotalHTArea; }
        }

        public double CoilFaceArea
        {
            set { mCoilFaceArea = value; }
            get { return mCoilFaceArea; }
        }

        /// <summary>
        /// The field is named mPercentCoilL; the longer property name is the public one.
        /// </summary>
        public double PercentCoilLiquid
        {
            set { mPercentCoilL = value; }
            get { return mPercentCoilL; }
        }

        public double PercentCoilTwoPhase
        {
            set { mPercentCoilTP = value; }
            get { return mPercentCoilTP; }
        }

        public double PercentCoilVapor
        {
            set { mPercentCoilV = value; }
            get { return mPercentCoilV; }
        }

        /// <summary>
        /// Maps to mPercentCoilPluggedUnused, and unlike the other three percentages it is not
        /// reset by Clear.
        /// </summary>
        public double PercentCoilUnused
        {
            set { mPercentCoilPluggedUnused = value; }
            get { return mPercentCoilPluggedUnused; }
        }

        public double TubeMatlVolume
        {
            set { mTubeMatlVolume = value; }
            get { return mTubeMatlVolume; }
        }

        public double TubeMatlMass
        {
            set { mTubeMatlMass = value; }
            get { return mTubeMatlMass; }
        }

        public double FinMatlVolume
        {
            set { mFinMatlVolume = value; }
            get { return mFinMatlVolume; }
        }

        public double FinMatlMass
        {
            set { mFinMatlMass = value; }
            get { return mFinMatlMass; }
        }


        public double UALiquidPhase
        {
            set { mUALiquidPhase = value; }
            get { return mUALiquidPhase; }
        }

        public double UAVaporPhase
        {
            set { mUAVaporPhase = value; }
            get { return mUAVaporPhase; }
        }

        public double TubeInternalVolume
        {
            set { mTubeInternalVolume = value; }
            get { return mTubeInternalVolume; }
        }

        public double UATwoPhase
        {
            set { mUATwoPhase = value; }
            get { return mUATwoPhase; }
        }

        public double RLHeatLoad
        {
            set { mRLHeatLoad = value; }
            get { return mRLHeatLoad; }
        }

        public double RVHeatLoad
        {
            set { mRVHeatLoad = value; }
            get { return mRVHeatLoad; }
        }

        public double RTPHeatLoad
        {
            set { mRTPHeatLoad = value; }
            get { return mRTPHeatLoad; }
        }

        public double RVCharge
        {
            set { mRVCharge = value; }
            get { return mRVCharge; }
        }

        public double RTPCharge
        {
            set { mRTPCharge = value; }
            get { return mRTPCharge; }
        }

        public double RLCharge
        {
            set { mRLCharge = value; }
            get { return mRLCharge; }
        }

        public double TimeRequired
        {
            set { mTimeRequired = value; }
            get { return mTimeRequired; }
        }

        public double FanPower
        {
            set { mFanPower = value; }
            get { return mFanPower; }
        }

        /// <summary>
        /// Reads and writes mFanPowerSimple; FanPower has its own separate field.
        /// </summary>
        public double FanPowerCharacteristic
        {
            set { mFanPowerSimple = value; }
            get { return mFanPowerSimple; }
        }

        public int IterationCount
        {
            set { mIterationCount = value; }
            get { return mIterationCount; }
        }

        public double HeatDensity
        {
            set { mHeatDensity = value; }
            get { return mHeatDensity; }
        }

        public double HeatLoadPerUnitFaceArea
        {
            set { mHeatLoadPerUnitFaceArea = value; }
            get { return mHeatLoadPerUnitFaceArea; }
        }

        public double HXInternalVolume
        {
            set { mHXInternalVolume = value; }
            get { return mHXInternalVolume; }
        }

        public double CoilVolume
        {
            set { mCoilVolume = value; }
            get { return mCoilVolume; }
        }

        public double CoilLength
        {
            set { mCoilLength = value; }
            get { return mCoilLength; }
        }

        public double CoilHeight
        {
            set { mCoilHeight = value; }
            get { return mCoilHeight; }
        }

        public double CoilDepth
        {
            set { mCoilDepth = value; }
            get { return mCoilDepth; }
        }

        public double AvgAirHTCRe
        {
            set { mAvgAirHTCRe = value; }
            get { return mAvgAirHTCRe; }
        }

        public double AvgAirDPRe
        {
            set { mAvgAirDPRe = value; }
            get { return mAvgAirDPRe; }
        }

        public double AvgAirfFactor
        {
            set { mAvgAirfFactor = value; }
            get { return mAvgAirfFactor; }
        }

        public double AvgAirjFactor
        {
            set { mAvgAirjFactor = value; }
            get { return mAvgAirjFactor; }
        }

        /// <summary>
        /// Cost and CostSimple back mCoilCost and mSimpleCost, and Clear resets both.
        /// </summary>
        public double Cost
        {
            set { mCoilCost = value; }
            get { return mCoilCost; }
        }

        public double CostSimple
        {
            set { mSimpleCost = value; }
            get { return mSimpleCost; }
        }

        public double OverallOutletSaturationDelta
        {
            set { mOverallOutletSatDelta = value; }
            get { return mOverallOutletSatDelta; }
        }

        public double AirMassFlowRate
        {
            set { mAirMassFlowRate = value; }
            get { return mAirMassFlowRate; }
        }

        public double AirVolumeFlowRate
        {
            set { mAirVolumeFlowRate = value; }
            get { return mAirVolumeFlowRate; }
        }

        public double AirVolumeFlowRateStd
        {
            set { mAirVolumeFlowRateStd = value; }
            get { return mAirVolumeFlowRateStd; }
        }

        public double FinToSheetAreaRatio
        {
            set { mFinSheetAreaRatio = value; }
            get { return mFinSheetAreaRatio; }
        }

        public double AvgAOutTemperature
        {
            set { mAvgAOutTemperature = value; }
            get { return mAvgAOutTemperature; }
        }

        public double AvgAOutWetBulb
        {
            set { mAvgAOutWebBulb = value; }
            get { return mAvgAOutWebBulb; }
        }

        public double AvgAOutRH
        {
            set { mAvgAOutRH = value; }
            get { return mAvgAOutRH; }
        }

        public double AvgAOutEnthalpy
        {
            set { mAvgAOutEnthalpy = value; }
            get { return mAvgAOutEnthalpy; }
        }

        public double AvgROutTemperature
        {
            set { mAvgROutTemperature = value; }
            get { return mAvgROutTemperature; }
        }

        public double AvgROutPressure
        {
            set { mAvgROutPressure = value; }
            get { return mAvgROutPressure; }
        }

        public double AvgROutEnthalpy
        {
            set { mAvgROutEnthalpy = value; }
            get { return mAvgROutEnthalpy; }
        }

        public double AvgROutQuality
        {
            set { mAvgROutQuality = value; }
            get { return mAvgROutQuality; }
        }

        /// <summary>
        /// Has no setter and no field, so the ratio is worked out on every read and is not written
        /// by XmlSerializer, which skips read-only properties.
        /// </summary>
        public double SensibleHeatRatio
        {
            // Floating-point division does not throw: with a sensible load of 3.0 and a heat load
            // of 4.0 this returns 0.75, with a heat load of 0 and a non-zero sensible load it
            // returns an infinity, and right after Clear both are 0 so it returns NaN.
            get { return mSensibleHeatLoad / mHeatLoad; }
        }

        public double RefrigerantMassflowRate
        {
            set { mRefrigerantMassflowRate = value; }
            get { return mRefrigerantMassflowRate; }
        }

        public double ARI410Ap
        {
            set { mARI410Ap = value; }
            get { return mARI410Ap; }
        }

        public double ARI410As
        {
            set { mARI410As = value; }
            get { return mARI410As; }
        }

        public double OverallHXEffectiveness
        {
            set { mOverallHXEffectiveness = value; }
            get { return mOverallHXEffectiveness; }
        }

        public double AvgRInPressure
        {
            set { mAvgRInPressure = value; }
            get { return mAvgRInPressure; }
        }

        public double AvgRInEnthalpy
        {
            set { mAvgRInEnthalpy = value; }
            get { return mAvgRInEnthalpy; }
        }

        public double AvgRInTemperature
        {
            set { mAvgRInTemperature = value; }
            get { return mAvgRInTemperature; }
        }

        public double AvgRInQuality
        {
            set { mAvgRInQuality = value; }
            get { return mAvgRInQuality; }
        }

        public double AvgRInSatDelta
        {
            set { mAvgRInSatDelta = value; }
            get { return mAvgRInSatDelta; }
        }

        public double SuccessiveAirResidual
        {
            set { mSuccessiveAirResidual = value; }
            get { return mSuccessiveAirResidual; }
        }

        public double RefrigerantHydraulicResidual
        {
            set { mRefrigerantHydraulicResidual = value; }
            get { return mRefrigerantHydraulicResidual; }
        }

        public double OverallEnergyBalance
        {
            set { mOverallEnergyBalance = value; }
            get { return mOverallEnergyBalance; }
        }

        #endregion

        #region Utility Methods

        /// <summary>
        /// Zeroes a fixed set of values so the object can be refilled, but leaves the rest alone,
        /// among them TotalAirDP, AvgRHTC, the UA values, the per-phase loads and charges,
        /// IterationCount, AvgRInEnthalpy, AreaEnhancementFactor, ErrorCode and ErrorMessage; a
        /// result marked as failed stays failed after Clear.
        /// </summary>
        public void Clear()
        {
            // Goes through the property setters; since each is a plain assignment this is the same
            // as writing the fields.
            AirMassFlowRate = 0.0;
            AirVolumeFlowRate = 0.0;
            AirVolumeFlowRateStd = 0.0;
            AvgADP = 0.0;
            AvgAHTC = 0.0;
            AvgFinEfficiency = 0.0;
            AvgRDP = 0.0;
            AvgRLHTC = 0.0;
            AvgRTPHTC = 0.0;
            AvgRVHTC = 0.0;
            CoilFaceArea = 0.0;
            Condensate = 0.0;
            Cost = 0.0;
            CostSimple = 0.0;
            FinMatlVolume = 0.0;

            // FinMatlVolume above is reset but TubeMatlVolume, TubeMatlMass and FinMatlMass are
            // not.
            FinToSheetAreaRatio = 0.0;
            HeatLoad = 0.0;
            LatentHeatLoad = 0.0;
            OverallOutletSaturationDelta = 0.0;

            PercentCoilLiquid = 0.0;
            PercentCoilTwoPhase = 0.0;
            PercentCoilVapor = 0.0;
            PrimaryHTArea = 0.0;
            RefrigerantCharge = 0.0;
            SecondaryHTArea = 0.0;
            SensibleHeatLoad = 0.0;

            AvgAOutTemperature = 0.0;
            AvgROutTemperature = 0.0;
            RefrigerantMassflowRate = 0.0;

            // From here the fields are written directly; mOverallHXEffectiveness and the inlet
            // values have properties too, so either way gives the same result.
            mOverallHXEffectiveness = 0.0;
            mAvgRInPressure = 0.0;
            mAvgRInTemperature = 0.0;
            mAvgRInQuality = 0.0;
            mAvgRInSatDelta = 0.0;

            mSuccessiveAirResidual = 0.0;
            mRefrigerantHydraulicResidual = 0.0;
            mOverallEnergyBalance = 0.0;
        }

        /// <summary>
        /// Overwrites both values at once, so an earlier error is replaced; calling it with code 0
        /// turns the result back into a success while keeping the new message.
        /// </summary>
        public void SetError(int errorCode, string errorMessage)
        {
            mErrorMessage = errorMessage;
            mErrorCode = errorCode;
        }

        /// <summary>
        /// Looks only at the code, so a non-empty message with code 0 still counts as success, and
        /// any non-zero code, negative or positive, counts as failure.
        /// </summary>
        public bool Success()
        {
            return (mErrorCode == 0);
        }

        /// <summary>
        /// Set through the constructor or SetError; the setter lets the XmlSerializer restore it.
        /// </summary>
        public string ErrorMessage
        {
            set { mErrorMessage = value; }
            get { return mErrorMessage; }
        }

        /// <summary>
        /// Set through SetError or the constructor; the setter lets the XmlSerializer restore it.
        /// Zero means success.
        /// </summary>
        public int ErrorCode
        {
            set { mErrorCode = value; }
            get { return mErrorCode; }
        }

        /// <summary>
        /// Implement ICloneable.
        /// </summary>
        /// <returns>Cloned object.</returns>
        public Object Clone()
        {
            // MemberwiseClone copies every field of the object's actual runtime type, so a derived
            // result keeps its own protected and private values in the copy; the result comes back
            // as object and the caller must cast it.
            return MemberwiseClone();
        }

        #endregion
    }
}
