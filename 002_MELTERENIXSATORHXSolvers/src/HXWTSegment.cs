using System;
using System.Text;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.IXSATOR;
using MELTEREN.Fluids;
using System.Diagnostics;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Class for representing a wire-on-tube heat exchanger segment
    /// </summary>
    public class HXWTSegment : HXSegment, IHXWTSegment
    {
        #region Constants
        /// <summary>
        /// Minimum allowable heat load for a segment - used for checking convergence
        /// </summary>
        public const double HeatLoadMin = 0.005;
        /// <summary>
        /// Two phase heat transfer iteration limit
        /// </summary>
        public const int HTC2phIterMax = 100;
        /// <summary>
        /// Dehumidification iteration limit
        /// </summary>
        public const int DeHumIterMax = 100;
        /// <summary>
        /// Permissible relative error in dehumidification iterations
        /// </summary>
        public const double DeHumError = 0.1;
        /// <summary>
        /// Permissible error in wall temp iterations in the event of dehumidification
        /// </summary>
        public const double TwsError = 1;
        #endregion

        #region Protected Fields
        /// <summary>
        /// Protected field to hold segment input data instance
        /// </summary>
        protected IHXWTSegmentInputData mSegmentData;
        /// <summary>
        /// Protected double field to hold tube ID in meter
        /// </summary>
        protected double mTubeID;
        /// <summary>
        /// Protected double field to hold tube OD in meter
        /// </summary>
        protected double mTubeOD;
        /// <summary>
        /// Protected double field to hold wire diameter in meter
        /// </summary>
        protected double mWireDiameter;
        /// <summary>
        /// Proteted double field to hold wire spacing in meter
        /// </summary>
        protected double mWireSpacing;
        /// <summary>
        /// Protected double field to hold tube vertical spacing in meter
        /// </summary>
        protected double mTubeVerticalSpacing;
        /// <summary>
        /// Protected integer field to hold number of rows
        /// </summary>
        protected int mNRows;
        /// <summary>
        /// Protected double field to hold tube thermal conductivity
        /// </summary>
        protected double mTubeThermalConductivity;
        /// <summary>
        /// Protected double field to hold fin thermal conductivity
        /// </summary>
        protected double mFinThermalConductivity;
        /// <summary>
        /// Protected boolean field to hole segment phase change status
        /// </summary>
        protected bool mSegmentHasPhaseChange;
        /// <summary>
        /// Protected double field to hold segment volume
        /// </summary>
        protected double mSegmentVolume;

        /// <summary>
        /// Protected double field to hold splitted segment 1 length
        /// </summary>
        protected double mLength1;
        /// <summary>
        /// Protected double field to hold splitted segment 2 length
        /// </summary>
        protected double mLength2;
        /// <summary>
        /// Protected double field to hold splitted segment 3 length
        /// </summary>
        protected double mLength3;
        /// <summary>
        /// Protected double field to hold reference 1 pressure
        /// </summary>
        protected double mPRef1;
        /// <summary>
        /// Protected double field to hold reference 1 enthalpy
        /// </summary>
        protected double mhRef1;
        /// <summary>
        /// Protected double field to hold reference 1 temperature
        /// </summary>
        protected double mTRef1;
        /// <summary>
        /// Protected double field to hold reference 2 pressure
        /// </summary>
        protected double mPRef2;
        /// <summary>
        /// Protected double field to hold reference 2 enthalpy
        /// </summary>
        protected double mhRef2;
        /// <summary>
        /// Protected double field to hold reference 2 temperature
        /// </summary>
        protected double mTRef2;
        /// <summary>
        /// Protected double field to hold tube surface roughness
        /// </summary>
        protected double mTubeSurfaceRoughness;
        /// <summary>
        /// Protected double field to hold heat transfer rate
        /// </summary>
        protected double mRHTC;

        /// <summary>
        /// Protected double field to hold segment liquid length (for 2 phase segments)
        /// </summary>
        protected double mSegLengthLiquid;
        /// <summary>
        /// Protected double field to hold 2 phase segment length
        /// </summary>
        protected double mSegLength2Phase;
        /// <summary>
        /// Protected double field to hold segment vapor length
        /// </summary>
        protected double mSegLengthVapor;
        /// <summary>
        /// Protected boolean field to hold segment phase change status
        /// </summary>
        protected bool SegmentHasPhaseChange;

        /// <summary>
        /// Refrigerant mixture stream NH3 mass fraction(mix:= NH3/H2O)
        /// </summary>
        protected double mNH3MassFraction;

        #region Critical point properties
        /// <summary>
        /// Critical pressure of the fluid
        /// </summary>
        protected double mPCrit;
        /// <summary>
        /// Critical temperature of the fluid
        /// </summary>
        protected double mTCrit;
        /// <summary>
        /// Critical density of the fluid
        /// </summary>
        protected double mrhoCrit;
        #endregion

        /// <summary>
        /// Protected boolean field to hold whether the subdivided segment model is used
        /// </summary>
        protected bool mUseSubdividedSegmentModel;
        /// <summary>
        /// Refrigerant heat transfer correlation inputs
        /// </summary>
        protected RefrigerantHTCDPInputs mRefHTCInputs = new RefrigerantHTCDPInputs();
        /// <summary>
        /// Refrigerant pressure drop correlation inputs
        /// </summary>
        protected RefrigerantHTCDPInputs mRefDPInputs = new RefrigerantHTCDPInputs();
        #endregion

        #region Constructor
        /// <summary>
        /// Public parameterless constructor
        /// </summary>
        public HXWTSegment()
        {
        }
        #endregion

        #region Public Methods

        /// <summary>
        /// Method to set the inputs to help carry out computations
        /// </summary>
        /// <param name="segmentInputs">second-generation segment inputs</param>
        /// <returns>true , if successful, otherwise false (throws exceptions)</returns>
        public bool SetTWSegmentInputs(IHXWTSegmentInputData segmentInputs)
        {
            this.SetSegmentInputs(segmentInputs);

            this.SegmentData = segmentInputs;

            mCorrelations = segmentInputs.Correlations;
            mBriterioProps = segmentInputs.RefrigerantProperties;
            mRefrigerant = segmentInputs.Refrigerant;

            mFoulingR = segmentInputs.FoulingResistance;

            mTubeSurfaceRoughness = segmentInputs.TubeSurfaceRoughness;

            this.mTubeID = segmentInputs.TubeID;
            this.mTubeOD = segmentInputs.TubeOD;
            this.mWireDiameter = segmentInputs.WireDiameter;
            this.mWireSpacing = segmentInputs.WireSpacing;
            this.mTubeVerticalSpacing = segmentInputs.TubeVerticalSpacing;
            this.mNRows = segmentInputs.NRows;
            mTubeHydraulicDiameter = segmentInputs.TubeID;

            // The wall thickness is half the OD-ID difference, so the conduction resistance per
            // area is thickness over k.
            double mTubeLength = (0.5 * (mTubeOD - mTubeID));
            mMaterialThermalR = mTubeLength / mSegmentData.TubeThermalConductivity;

            mSegmentAi = Math.PI * mTubeID * this.Length;
            mSegmentAp = Math.PI * mTubeOD * this.Length;
            // The flow area is the full tube bore; hydraulic diameter equals the ID.
            mCrossA = Math.PI * Math.Pow(mTubeID, 2) / 4.0;

            mSegmentVolume = mCrossA * Length;

            // The critical properties are copied from fields the SegmentData setter fills, so
            // SegmentData must be set before they hold input values.
            mRefHTCInputs.PressureCritical = mPCrit;
            mRefHTCInputs.TemperatureCritical = mTCrit;
            mRefHTCInputs.DensityCritical = mrhoCrit;

            mRefDPInputs.PressureCritical = mPCrit;
            mRefDPInputs.TemperatureCritical = mTCrit;
            mRefDPInputs.DensityCritical = mrhoCrit;
            mRefDPInputs.TubePortCrossSectionArea = mCrossA;
            mRefHTCInputs.TubePortCrossSectionArea = mCrossA;
            mRefDPInputs.TubePortHydraulicDiameter = mTubeID;
            mRefHTCInputs.TubePortHydraulicDiameter = mTubeID;
            return true;
        }

        #endregion

        #region Properties
        /// <summary>
        /// Property (get/set) to set internal segment data 
        /// </summary>
        public IHXWTSegmentInputData SegmentData
        {
            get { return this.mSegmentData; }
            set
            {
                this.mSegmentData = value;

                // AirProperties is assigned here and again below.
                this.mAirProperties = mSegmentData.AirProperties;

                this.mTubeID = mSegmentData.TubeID;
                this.mTubeOD = mSegmentData.TubeOD;
                this.mWireDiameter = mSegmentData.WireDiameter;
                this.mWireSpacing = mSegmentData.WireSpacing;
                this.mTubeVerticalSpacing = mSegmentData.TubeVerticalSpacing;
                this.mNRows = mSegmentData.NRows;
                this.mTubeThermalConductivity = mSegmentData.TubeThermalConductivity;
                this.mFinThermalConductivity = mSegmentData.FinThermalConductivity;
                this.mContactR = mSegmentData.FinContactResistance;
                this.mFoulingR = mSegmentData.FoulingResistance;
                this.FinRatio = mSegmentData.FinRatio;
                this.mBriterioProps = mSegmentData.RefrigerantProperties;
                this.mRefrigerant = mSegmentData.Refrigerant;
                this.mAirProperties = mSegmentData.AirProperties;
                this.mCorrelations = mSegmentData.Correlations;

                this.mrhoCrit = mSegmentData.rhoCrit;
                this.mPCrit = mSegmentData.PCrit;
                this.mTCrit = mSegmentData.TCrit;
                double mTubeLength = (0.5 * (mTubeOD - mTubeID));
                this.mMaterialThermalR = mTubeLength / mSegmentData.TubeThermalConductivity;

                // The areas depend on Length, so Length must be set before SegmentData or they are
                // stale.
                this.mSegmentAi = Math.PI * mTubeID * this.Length;
                this.mSegmentAp = Math.PI * mTubeOD * this.Length;
                this.mCrossA = Math.PI * Math.Pow(mTubeID, 2) / 4.0;

                this.mSegmentVolume = mCrossA * Length;

                this.mRefHTCInputs.PressureCritical = mPCrit;
                this.mRefHTCInputs.TemperatureCritical = mTCrit;
                this.mRefHTCInputs.DensityCritical = mrhoCrit;

                this.mRefDPInputs.PressureCritical = mPCrit;
                this.mRefDPInputs.TemperatureCritical = mTCrit;
                this.mRefDPInputs.DensityCritical = mrhoCrit;
            }
        }
        #endregion

        #region Protected methods
                
        /// <summary>
        /// Method to calculate the refrigerant charge of the segment,
        /// taking split lengths into account for a segment with phase change
        /// </summary>
        /// <returns>
        /// the refrigerant charge of the segment
        /// </returns>
        protected virtual double CalculateCharge()
        {
            //properties of the saturated liquid
            double rDL = 0.0;
            double rHL = 0.0;
            double rSL = 0.0;

            //properties of the saturated vapor
            double rDV = 0.0;
            double rHV = 0.0;
            double rSV = 0.0;
            double rTL = 0.0;
            double rTV = 0.0;
            VoidFractionInputs vfInp = new VoidFractionInputs();
            if (mRefrigerant==Refrigerant.R201)
            {
                // This mixture is always charged as inlet density times volume.
                return mrhoIn * mSegmentVolume;
            }
            if (!mSegmentHasPhaseChange && !SegmentHasPhaseChange)
            {
                //if refrigerant inlet is subcooled or fully vapor in the segment
                if (qIn >=1 || qIn <=0)
                {
                    //since the intermediate charge correlations is only
                    //valid for the two phase region, can only use the
                    //simple method for calculating mass (rho x volume)
                    //for 1 phase segment
                    return mrhoIn * mSegmentVolume;
                }
                else //two phase inlet state, charge = liquid split + gas split
                {
                    vfInp.TubeID = SegmentData.TubeID;
                    vfInp.MassFlowRate = Math.Abs(MassflowRate);
                    vfInp.Quality = qIn;
                    mBriterioProps.TransfP(PIn, ref rSL, ref rDL, ref rHL, ref rTL, mRefrigerant);
                    vfInp.LiquidDensity = rDL;
                    // The viscosity slot is filled from the TransfP output that is passed as rHL.
                    vfInp.LiquidViscosity = rHL;
                    mBriterioProps.TransgP(PIn, ref rSV, ref rDV, ref rHV, ref rTV, mRefrigerant);
                    vfInp.VaporDensity = rDV;
                    vfInp.VaporViscosity = rHV;
                    vfInp.SurfaceTension = mBriterioProps.SigmaTrho(TIn, vfInp.LiquidDensity, mRefrigerant);

                    // Void fraction is the vapor share of the cross-section; charge is the liquid
                    // share times liquid density plus the vapor share times vapor density.
                    double mRatio = mCorrelations.GetVoidFraction(vfInp);

                    double liquidCharge = (1 - mRatio) * vfInp.LiquidDensity * mSegmentVolume;
                    double gasCharge = mRatio * vfInp.VaporDensity * mSegmentVolume;
                    return liquidCharge + gasCharge;
                }
            }
            else
            {
                //calculate the charge separately assuming two segments:
                //1.those with length1 has the same inlet quality and mass flux
                //2.those with length2 is either subcooled or superheated
                vfInp.TubeID = SegmentData.TubeID;
                vfInp.MassFlowRate = Math.Abs(MassflowRate);

                double mRatio = 0;
                double liquidCharge = 0;
                double gasCharge = 0;
                double charge = 0;

                if (qIn >= 1 || qIn <= 0)
                {
                    //inlet state is fully vapor or subcooled, the sections are:
                    //Length1: subooled/superheated section
                    //Length2: 2 phase section
                    //Length3: section at the exit of the segment
                    charge = mrhoIn * mLength1 * mCrossA;

                    //Part1: 2 phase sections
                    //Set the quality at the inlet of length 2
                    if (qIn >= 1)  //inlet state is superheated
                    {
                        // The two-phase section is evaluated at a representative quality just
                        // inside the dome, on the inlet side.
                        vfInp.Quality = 0.99;
                    }
                    else
                    {
                        vfInp.Quality = 0.01;
                    }
                    vfInp.LiquidDensity = mBriterioProps.rhofP(mPRef1, mRefrigerant);
                    vfInp.VaporDensity = mBriterioProps.rhogP(mPRef1, mRefrigerant);
                    vfInp.LiquidViscosity = mBriterioProps.mufP(mPRef1, mRefrigerant);
                    vfInp.VaporViscosity = mBriterioProps.mugP(mPRef1, mRefrigerant);
                    vfInp.SurfaceTension = mBriterioProps.SigmaTrho(mTRef1, vfInp.LiquidDensity, mRefrigerant);

                    mRatio = mCorrelations.GetVoidFraction(vfInp);

                    liquidCharge = (1 - mRatio) * vfInp.LiquidDensity * mLength2 * mCrossA;
                    gasCharge = mRatio * vfInp.VaporDensity * mLength2 * mCrossA;

                    charge += liquidCharge + gasCharge;

                    //Part2: section at the exit of the segment (subcooled - cooling; superheated - heat)
                    if (mLength3 > 0)
                    {
                        double rho = mBriterioProps.rhoPh(mPRef2, mhRef2, mRefrigerant);
                        charge += rho * mLength3 * mCrossA;
                    }
                }
                else //inlet state is 2 phase
                {
                    vfInp.Quality = qIn;
                    mBriterioProps.TransfP(PIn, ref rSL, ref rDL, ref rHL, ref rTL, mRefrigerant);
                    vfInp.LiquidDensity = rDL;
                    vfInp.LiquidViscosity = rHL;
                    mBriterioProps.TransgP(PIn, ref rSV, ref rDV, ref rHV, ref rTV, mRefrigerant);
                    vfInp.VaporDensity = rDV;
                    vfInp.VaporViscosity = rHV;
                    vfInp.SurfaceTension = mBriterioProps.SigmaTrho(TIn, vfInp.LiquidDensity, mRefrigerant);
                    mRatio = mCorrelations.GetVoidFraction(vfInp);

                    liquidCharge = (1 - mRatio) * vfInp.LiquidDensity * mLength1 * mCrossA;
                    gasCharge = mRatio * vfInp.VaporDensity * mLength1 * mCrossA;

                    charge = liquidCharge + gasCharge;

                    // In a segment with a two-phase inlet, the second section is single-phase at
                    // the reference 1 state.
                    double rho = mBriterioProps.rhoPh(mPRef1, mhRef1, mRefrigerant);
                    charge += rho * mLength2 * mCrossA;
                }
                return charge;
            }
        }


        /// <summary>
        /// Helper method to format error messages
        /// </summary>
        /// <param name="message">message text</param>
        /// <returns>Formatted exception message</returns>
        protected string FormatErrorMessage(string message)
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("Error" +
                " : " + "Tube" + " - " + TubeIndex.ToString() + " , " + "Segment" + " - " + this.Index.ToString());
            sb.Append(Environment.NewLine);
            sb.Append(message);
            return sb.ToString();

        }

        /// <summary>
        /// Method to compute the heat transfer within a single-phase segment
        /// </summary>
        /// <param name="inNTU1ph">
        /// 1. NTU = 1.0 2. TAirIn 3. TWIn 4. hIn
        /// </param>
        /// <param name="outNTU1ph">1. Load 2. TAirOut 3. TOut 4. hOut </param>
        /// <remarks>
        /// Refrigerant side HTC is calculated outside  
        /// </remarks>
        public void HOut_1ph(double[] inNTU1ph, double[] outNTU1ph)
        {
            // Zero air velocity selects the natural convection model.
            if (this.mVAir == 0)
            {
                HOut_1phNatural(inNTU1ph, outNTU1ph);
                return;

            }

            double mCpRefSide, mCpAirSide, mCpmin, mCpmax, mCratio, mNTU, mepsilon, mGamma, mTAirE, mTOut, mhRe;

            double mUo = this.GetOverallInnerU(mU_ph, mMaterialThermalR, mContactR, mFoulingR);
            double mRNTU = inNTU1ph[0];
            double mTAirIn = inNTU1ph[1];
            double mTaveIn = inNTU1ph[2];
            double mheveIn = inNTU1ph[3];
            mCpRefSide = MassflowRate * mCpRef;
            mCpAirSide = mRNTU * MassflowRateAir * mCpAir;
            mCpmax = Math.Max(mCpRefSide, mCpAirSide);
            mCpmin = Math.Min(mCpRefSide, mCpAirSide);
            mCratio = mCpmin / mCpmax;
            // NTU is based on the inner area with the overall inner U, and scaled by the length
            // fraction inNTU1ph[0].
            mNTU = mRNTU * mUo * mSegmentAi / mCpmin;
            //cross flow effectiveness, one stream mixed
            if (mCpmax == mCpRefSide)
            {
                mGamma = 1 - Math.Exp(-mNTU);
                mepsilon = (1 - Math.Exp(-mCratio * mGamma)) / mCratio;
            }
            else
            {
                mGamma = 1 - Math.Exp(-mNTU * mCratio);
                mepsilon = 1 - Math.Exp(-mGamma / mCratio);
            }
            if (mCpAirSide < mCpRefSide)
            {
                mTAirE = mTAirIn - mepsilon * (mTAirIn - mTaveIn);
                mTOut = mCpAirSide * (mTAirIn - mTAirE) / mCpRefSide + mTaveIn;
            }
            else
            {
                mTOut = mTaveIn + mepsilon * (mTAirIn - mTaveIn);
                mTAirE = mTAirIn - mCpRefSide * (mTOut - mTaveIn) / mCpAirSide;
            }
            // The load is positive when the refrigerant heats. A zero MassflowRate would divide by
            // zero in the next line.
            double mLoad = -this.MassflowRate * mCpRef * (mTaveIn - mTOut);
            mhRe = mheveIn + mLoad / this.MassflowRate;
            // A non-positive enthalpy is only treated as an error for fluids whose enthalpy datum
            // keeps it positive; the excluded fluid types are let through.
            if (mRefrigerant != Refrigerant.R201 && !MELTEREN.Fluids.BRITERIOProps.IsGlycol(mRefrigerant) && !MELTEREN.Fluids.BRITERIOProps.IsUserRefrigerant(mRefrigerant)
                )
            {
                if (mhRe <= 0)
                {
                    //there might be a negative enthalpy right at the reentrant
                    throw new ApplicationException(this.FormatErrorMessage("Error in HOut_1ph"));
                }

            }
            outNTU1ph[0] = mLoad;
            outNTU1ph[1] = mTAirE;
            outNTU1ph[2] = mTOut;
            outNTU1ph[3] = mhRe;
        }

        /// <summary>
        /// Method to compute Heat transfer in 1 phase segment for natural
        /// convection conditions
        /// </summary>
        /// <param name="inNTU1ph">1. NTU 2. TAirIn 3. Twave 4. hIn</param>
        /// <param name="outNTU1ph">1. Load 2. not set 3. not set 4. hOut</param>
        public void HOut_1phNatural(double[] inNTU1ph, double[] outNTU1ph)
        {
            double mNTU, mTairIn, mTBig, mhIn, mhRe, mLoad, mRo;
            double mL, mDi, mDo, mW2, mW0, mat, mW, mTsubs, mkfin, mEmissivity, mb, mCf, mmCp, mNs, mfobj, mHbar, mH;
            double mTfin, mNp, mRa, mSigma, mXappa, mEtaFin, mNu, mHTCA, mTs, mTsOld;
            double mg = 9.81;

            mNTU = inNTU1ph[0];
            mTairIn = inNTU1ph[1];
            mTBig = inNTU1ph[2];
            mhIn = inNTU1ph[3];

            mL = mNTU * Length;

            mDi = mTubeID;
            mDo = mTubeOD;
            mW2 = mTubeVerticalSpacing;
            mW0 = mWireDiameter;
            mat = mWireSpacing;
            mW = mW2 * mNRows;
            mTsubs = mTubeThermalConductivity;
            mkfin = mFinThermalConductivity;
            mEmissivity = 0.88;
            mb = 5.67e-08;
            mCf = Math.PI * mDo * mL;
            mmCp = mCf * FinRatio;
            // Ratio of wire to tube area per unit length, used to weight the fin temperature
            // between tube and air.
            mNs = 2 * (mW2 / mDo) * (mW0 / mat);
            mfobj = 1.17 / mW2;
            mHbar = Math.Pow(mfobj, 2) * mkfin * mW0 / 4.0;

            // Seeds the outer surface temperature 30% of the way from refrigerant to air. The
            // outer loop converges it to 0.05 K, and the inner loop converges the air coefficient
            // to 0.01.
            mTs = mTBig - 0.3 * (mTBig - mTairIn);
            do
            {
                mTsOld = mTs;
                do
                {
                    mH = mHbar;
                    mfobj = Math.Sqrt(4 * mH / (mkfin * mW0));
                    mFinEta = Math.Tanh(mfobj * mW2 / 2) / (mfobj * mW2 / 2);
                    mTfin = (mTsOld + mNs * mFinEta * (mTsOld - mTairIn) + mNs * mTairIn) / (1 + mNs);
                    // A linearised radiation coefficient with emissivity 0.88 and the
                    // Stefan-Boltzmann constant. It is undefined if the fin temperature equals the
                    // air temperature.
                    mNp = mEmissivity * mb * (Math.Pow(mTfin, 4) - Math.Pow(mTairIn, 4)) / (mTfin - mTairIn);
                    // The Rayleigh number uses the full coil height (vertical spacing times rows)
                    // as the characteristic length.
                    mRa = mBetaAir * Math.Pow(mrhoAir, 2) * mCpAir / (mMuAir * mkAir) * mg * (mTsOld - mTairIn) * Math.Pow(mW, 3);
                    mSigma = (mW2 - mDo) / mDo;
                    mXappa = (mat - mW0) / mW0;
                    mEtaFin = (Math.Pow((28.2 / mW), 0.4) * Math.Pow(mXappa, 0.9) / mSigma) + (Math.Pow((28.2 / mW), 0.8) * Math.Sqrt(264.0 / (mTsOld - mTairIn)) *
                                Math.Pow(mXappa, -1.5) / Math.Sqrt(mSigma));
                    mNu = 0.66 * Math.Pow(mRa * mW / mDo, 0.25) * (1 - (1 - 0.45 * Math.Pow(mDo / mW, 0.25)) * Math.Exp(-mXappa / mEtaFin));

                    mHTCA = mNu * mkAir / mW;
                    mHbar = mHTCA + mNp;
                } while (Math.Abs(mHbar - mH) >= 0.01);

                // Series resistances: film, tube wall (log), contact, fouling and the air side
                // over the fin-enhanced area.
                mRo = 1.0 / (1.0 / (mU_ph * mSegmentAi) + Math.Log(mDo / mDi) / (2 * Math.PI * mTsubs * mL) + mContactR / mCf + mFoulingR / mCf + 1.0 / (mHbar * mmCp));
                mLoad = mRo * (mTairIn - mTBig);

                // The surface temperature is updated from the load across the inner film and wall
                // only, and this feeds the next outer pass.
                mTs = mTBig + mLoad * (1.0 / (mU_ph * mSegmentAi) + Math.Log(mDo / mDi) / (2 * Math.PI * mTsubs * mL));
            } while (Math.Abs(mTs - mTsOld) >= 0.05);

            this.AHTC = mHbar;
            mhRe = mhIn + mLoad / MassflowRate;
            if (mRefrigerant != Refrigerant.R201 && !MELTEREN.Fluids.BRITERIOProps.IsGlycol(mRefrigerant) && !MELTEREN.Fluids.BRITERIOProps.IsUserRefrigerant(mRefrigerant)
                )
            {
                if (mhRe <= 0)
                {
                    //there might be a negative enthalpy right at the reentrant
                    throw new ApplicationException(this.FormatErrorMessage("Error in HOut_1ph"));
                }

            }
            outNTU1ph[0] = mLoad;
            outNTU1ph[3] = mhRe;
        }

        /// <summary>
        /// Method to calculate the outlet for a 2-phase segment
        /// </summary>
        /// <param name="inNTU2ph">1. NTU 2. TAirIn 3. TWIn 4. hIn 5. Qflux</param>
        /// <param name="outNTU2ph"> 1. Load 2. TAirOut 3. not set 4. hOut</param>
        public void HOut_2ph(double[] inNTU2ph, double[] outNTU2ph)
        {
            double mLoad, mCratio, mNTU, mepsilon, mTAirE, mhre, errorf;
            double oldheatload;
            double mCpmin;
            double mCpmax;
            if (mVAir == 0)
            {
                HOut_2phNatural(inNTU2ph, outNTU2ph);
                return;
            }

            double mRNTU = inNTU2ph[0];
            double mTAirIn = inNTU2ph[1];
            double mTinEnv = inNTU2ph[2];
            double mheinEnv = inNTU2ph[3];

            long mIterCount;

            // Heat flux times inner area gives the starting load; this sets the first refrigerant
            // coefficient.
            mLoad = inNTU2ph[4] * mRNTU * this.mSegmentAi;
            double mUo;

            mIterCount = 0;
            do
            {
                oldheatload = mLoad;

                mIterCount = mIterCount + 1;

                mRefHTCInputs.HeatFlux = Math.Abs(oldheatload) / (mRNTU * mSegmentAi);
                mU_ph = mCorrelations.GetRTPHTC(mRefHTCInputs);
                mUo = this.GetOverallInnerU(mU_ph, mMaterialThermalR, mContactR, mFoulingR);
                mCpmin = mRNTU * MassflowRateAir * mCpAir;
                // The refrigerant side is treated as an infinite capacity rate in two-phase flow,
                // so the air stream sets both capacity rates and effectiveness is 1 - exp(-NTU).
                mCpmax = mCpmin;
                mNTU = mRNTU * mUo * mSegmentAi / mCpmax;
                mepsilon = 1 - Math.Exp(-mNTU);
                mTAirE = mTAirIn - mepsilon * (mTAirIn - mTinEnv);
                mLoad = mRNTU * MassflowRateAir * mCpAir * (mTAirIn - mTAirE);

                // A zero load is replaced by HeatLoadMin so that the relative error below stays
                // finite.
                if (mLoad == 0)
                {
                    //Avoid possible 0/0 case in computing error - load is used
                    //as a denominator in error calculation
                    mLoad = HeatLoadMin;
                }

                errorf = Math.Abs(mLoad - oldheatload) / Math.Abs(mLoad);

            } while ((errorf > HeatLoadMin) && (mIterCount <= HTC2phIterMax));


            if (mIterCount > HTC2phIterMax)
            {

                // After the iteration limit a relative error under 1% is accepted with a warning;
                // anything larger throws.
                if (!(errorf < 0.01))
                {
                    //The error can only be this high if the HTC iteration is not well under-relaxed;
                    //the resulting wall temperature may be significantly off.
                    throw new ApplicationException(this.FormatErrorMessage("Two phase heat transfer iteration exceeded in segment"));
                }
                //warning, but otherwise continue, since the iteration still
                //results an error within a 'reasonable' range
                Trace.WriteLineIf(TraceDetails.TraceWarning, "Relaxation applied in two-phase heat transfer iteration.");

            }

            mhre = mheinEnv + mLoad / MassflowRate;
            if (mRefrigerant != Refrigerant.R201)
            {
                if (mhre <= 0)
                {
                    //there might be a negative enthalpy right at the reentrant
                    throw new ApplicationException(this.FormatErrorMessage("Negative thermophysical properties in HOut2Ph"));
                }
            }

            outNTU2ph[0] = mLoad;
            outNTU2ph[1] = mTAirE;
            outNTU2ph[3] = mhre;
        }

        /// <summary>
        /// Method to calculate the outlet for a 2-phase segement
        /// under natural convection
        /// </summary>
        /// <param name="inNTU2ph">1. NTU 2. TAirIn 3. Twein 4. hein 5. Qflux</param>
        /// <param name="outNTU2ph">1. heatload 2. not set 3. not set 4. hOut</param>
        public void HOut_2phNatural(double[] inNTU2ph, double[] outNTU2ph)
        {
            long iter;
            double mQflux, temp, mqio, mRo;
            double mL, mDi, mDo, mW2, mW0, mat, mW, mTsubs, mkfin, mEmissivity, mb, mCf, mmCp, mNs, mfobj, mHbar, mH;
            double mTfin, mNp, mRa, mSigma, mXappa, mEtaFin, mNu, mHTCA, mTs, mTsOld;
            double mg = 9.81;
            double mRNTU = inNTU2ph[0];
            double mTai = inNTU2ph[1];
            double mTwin = inNTU2ph[2];
            double mhin = inNTU2ph[3];
            mQflux = inNTU2ph[4] * mRNTU * mSegmentAi;

            mL = mRNTU * Length;
            mDi = mTubeID;
            mDo = mTubeOD;
            mW2 = mTubeVerticalSpacing;
            mW0 = mWireDiameter;
            mat = mWireSpacing;
            mW = mW2 * mNRows;
            mTsubs = mTubeThermalConductivity;
            mkfin = mFinThermalConductivity;

            mb = 5.67e-08;
            mCf = Math.PI * mDo * mL;
            mmCp = mCf * FinRatio;
            mNs = 2 * (mW2 / mDo) * (mW0 / mat);

            mfobj = 1.17 / mW2;
            mHbar = Math.Pow(mfobj, 2) * mkfin * mW0 / 4.0;

            // This seed is only 3% of the way toward the air, unlike the 30% used in the
            // single-phase natural case.
            mTs = mTwin - 0.03 * (mTwin - mTai);

            iter = 0;
            do
            {
                temp = mQflux;

                iter = iter + 1;

                // The refrigerant coefficient is refreshed from the current load on each outer
                // pass, and the air side is then reconverged for it.
                mRefHTCInputs.HeatFlux = Math.Abs(temp) / (mRNTU * mSegmentAi);
                mU_ph = mCorrelations.GetRTPHTC(mRefHTCInputs);
                do
                {
                    mTsOld = mTs;
                    do
                    {
                        mH = mHbar;

                        mfobj = Math.Sqrt(4 * mH / (mkfin * mW0));
                        mFinEta = Math.Tanh(mfobj * mW2 / 2.0) / (mfobj * mW2 / 2.0);
                        mTfin = (mTsOld + mNs * mFinEta * (mTsOld - mTai) + mNs * mTai) / (1.0 + mNs);

                        mEmissivity = 0.88;
                        mNp = mEmissivity * mb * (Math.Pow(mTfin, 4) - Math.Pow(mTai, 4)) / (mTfin - mTai);

                        mRa = mBetaAir * Math.Pow(mrhoAir, 2) * mCpAir / (mMuAir * mkAir) * mg * (mTsOld - mTai) * Math.Pow(mW, 3);
                        mSigma = (mW2 - mDo) / mDo;
                        mXappa = (mat - mW0) / mW0;
                        mEtaFin = (Math.Pow((28.2 / mW), 0.4) * Math.Pow(mXappa, 0.9) / mSigma) + (Math.Pow((28.2 / mW), 0.8) * Math.Sqrt(264.0 / (mTsOld - mTai)) *
                                    Math.Pow(mXappa, -1.5) / Math.Sqrt(mSigma));
                        mNu = 0.66 * Math.Pow(mRa * mW / mDo, 0.25) * (1 - (1 - 0.45 * Math.Pow(mDo / mW, 0.25)) * Math.Exp(-mXappa / mEtaFin));

                        mHTCA = mNu * mkAir / mW;
                        mHbar = mHTCA + mNp;

                    } while (Math.Abs(mHbar - mH) >= 0.01);

                    mRo = 1.0 / (1.0 / (mU_ph * mSegmentAi) + Math.Log(mDo / mDi) / (2 * Math.PI * mTsubs * mL) + mContactR / mCf + mFoulingR / mCf + 1.0 / (mHbar * mmCp));
                    mQflux = mRo * (mTai - mTwin);

                    mTs = mTwin + mQflux * (1.0 / (mU_ph * mSegmentAi) + Math.Log(mDo / mDi) / (2 * Math.PI * mTsubs * mL));

                } while (Math.Abs(mTs - mTsOld) >= 0.05);

                if (mQflux == 0)
                {
                    // A zero load becomes a small negative value, so the relative change stays
                    // finite.
                    mQflux = -0.005;
                }

            } while (Math.Abs(mQflux - temp) / Math.Abs(mQflux) > HeatLoadMin && (iter <= HTC2phIterMax));

            // Unlike forced convection, exceeding the limit here only warns and never throws.
            if (iter > HTC2phIterMax)
            {
                Trace.WriteLineIf(TraceDetails.TraceWarning, "Relaxation applied in two-phase heat transfer iteration.");
            }

            this.AHTC = mHbar;
            mqio = mhin + mQflux / MassflowRate;

            if (mRefrigerant != Refrigerant.R201)
            {
                if (mqio <= 0)
                {
                    //there might be a negative enthalpy right at the reentrant                
                    throw new ApplicationException(this.FormatErrorMessage("Negative thermophysical properties in HOut2Ph"));
                }
            }
            outNTU2ph[0] = mQflux;
            outNTU2ph[3] = mqio;
        }

        /// <summary>
        /// Method to calculate Tw after determining HTC.
        /// </summary>
        /// <param name="Twguess">Guessed wall temperature by Gold section iteration</param>
        /// <param name="hairin2">Inlet air enthalpy</param>
        /// <param name="hin2">Inlet refrigerant enthalpy</param>
        /// <param name="Tin2">Inlet refrigerant temperature</param>
        /// <param name="Pout2">Segment exit pressure</param>
        /// <param name="MFR_air2">Air mass flow rate</param>
        /// <param name="rMassFlowRate2">Refrigerant mass flow rate</param>
        /// <param name="NH3massfrac2">NH3 mass fraction</param>
        /// <param name="C1_2">Air side heat and mass transfer factor</param>
        /// <param name="OutWallR2">Wall thermal resistance</param>
        /// <returns>Wall temp. residual</returns>
        protected double Twres(double Twguess, double hairin2, double hin2,
            double Tin2, double Pout2, double MFR_air2, double rMassFlowRate2, double NH3massfrac2,
            double C1_2, double OutWallR2)
        {
            bool Err = false;
            double[] ErrorCode=new double[3];

            double[] rProps = new double[15];

            double[] rAWMIXIn = new double[3];

            double hairout2, hawater, Two, residual;
            double rDensity, rTemp, rEnthalpy;

            // The moist air routines take °C and kPa. RH 100 gives the saturated humidity ratio at
            // the guessed wall temperature.
            try
            {
                rAWMIXIn[2] = 100;
                rAWMIXIn[1] = 101.325; //1 atm
                rAWMIXIn[0] = Twguess - 273.15;

                rDensity = mAirProperties.W_TPRH(rAWMIXIn[0], rAWMIXIn[1], rAWMIXIn[2], MELTEREN.Units.UnitSystem.SIK);

                rEnthalpy = mAirProperties.h_TW(rAWMIXIn[0], rDensity, MELTEREN.Units.UnitSystem.SIK);

                // The moist air enthalpy is returned in kJ/kg and scaled to J/kg to match the
                // refrigerant enthalpies.
                hawater = rEnthalpy * 1000;

                //using hsat(Tw) to calculate h(Two)
                hairout2 = ((1.0 - 0.5 * C1_2) * hairin2 + C1_2 * hawater) / (1.0 + 0.5 * C1_2);


                //if heat and mass transfer is analogus in this system, then:
                double Q_transfer = MFR_air2 * (hairin2 - hairout2);

                //obtain the enthalpy of the wall from the heat load
                double Cp_Rf = Q_transfer / rMassFlowRate2;
                Two = Cp_Rf + hin2;


                if (mRefrigerant == Refrigerant.R201)
                {
                    //'For AWMIX
                    ErrorCode[0] = Two / 1000;
                    ErrorCode[1] = Pout2 / 100000;
                    ErrorCode[2] = NH3massfrac2;

                    rTemp = rProps[CEEEAWMIX.BulkT];

                }
                else
                {
                    double s = 0;
                    double rho = 0;
                    double status = 0;
                    double Cp = 0;
                    // The outlet flash uses the segment's POut field, not the Pout2 argument; the
                    // value returned in the Cp slot is taken as the temperature.
                    mBriterioProps.PhFlashCp(POut, Two, ref Cp, ref s, ref rho, ref status, mRefrigerant);
                    rTemp = Cp;
                }
                // The wall temperature implied by the load is the mean refrigerant temperature
                // plus the load times the wall resistance. The residual is its absolute distance
                // from the guess, so it is never negative.
                double T_hx_wout = OutWallR2 * Q_transfer + 0.5 * (Tin2 + rTemp);

                residual = Math.Abs(T_hx_wout - Twguess);

            }
            catch (Exception)
            {
                // Any failure in the property calls is rethrown with the tube and segment indices,
                // and the original exception is dropped.
                throw new ApplicationException(this.FormatErrorMessage("Unexpected error in Twres"));
            }

            return residual;
        }

        /// <summary>
        /// Method to divide the segment into regions based on whether
        /// point on the distributed parameter profile yields a phase change or not
        /// This method divides segment into up to three subsegments
        /// </summary>
        /// <param name="inputNTU">Incoming NTU array to subdivide the segment</param>
        protected void SubdivideSegmentPhase1(double[] inputNTU)
        {
            int ipcases = 0;
            double mLoad1 = 0, mLoad2 = 0, mCpRatio = 0;
            double mpfric, mpfric0;
            double mT5 = 0, mUo = 0, p6 = 0, p7 = 0;
            double[] _hhOut11 = new double[10];
            double[] _x = new double[10];
            double[] _xg = new double[10];
            double mdummy = 0;

            if (Fluids.BRITERIOProps.IsGlycol(mRefrigerant) || 
                MELTEREN.Fluids.BRITERIOProps.IsUserRefrigerant(mRefrigerant)) return;
            double mTAirOut1 = 0, mTAirOut2 = 0, Two = 0, mTAirOut3 = 0, l5 = 0, kk5 = 0, gge = 0, mCpSingle = 0;

            // Phase splitting is only attempted below the critical pressure; above it there is no
            // saturation dome.
            if (mRefrigerant != Refrigerant.R201 && PIn < mPCrit)
            {
                double rPout = POut;
                double rhOut = hOut;
                // Quality is recomputed from the unsplit outlet state to detect a boundary
                // crossing in a segment that starts single-phase.
                qOut = HXFluidPropertiesHelper.xPh(mBriterioProps, rPout, rhOut, mRefrigerant);

                //When there is a phase change at the exit, length1 (super heat section) must exists!
                //For qIn>1, if qOut<0.99 for example 0.01, then phase change occurs within the single phase section!
                if ((qIn >= 1 && qOut < 0.99) || (qIn <= 0 && qOut > 0.01))
                {
                    mLength1 = 0;
                    mLength2 = 0;
                    mLength3 = 0;

                    inputNTU[1] = TAirIn;
                    inputNTU[2] = this.TIn;
                    inputNTU[3] = hIn;

                    if (qIn >= 1)
                    {
                        // GoldSat inputs: [0] pressure-drop phase (3 vapor, 1 liquid), [2] target
                        // enthalpy (hg for a vapor inlet, hf for a liquid inlet), [3] single-phase
                        // transfer, [4] search over the full length.
                        _x[0] = 3;
                        _x[2] = 2;
                    }
                    else
                    {
                        _x[0] = 1;
                        _x[2] = 1;
                    }
                    _x[1] = PIn;
                    _x[3] = 1;
                    _x[4] = 1;

                    GoldSat(inputNTU, _hhOut11, _x, _xg);

                    mLoad1 = _hhOut11[0];
                    mLength1 = _xg[0] * Length;

                    mTAirOut1 = _hhOut11[1];
                    mTRef1 = _hhOut11[2];
                    mhRef1 = _hhOut11[3];

                    mPRef1 = _xg[1];

                    // Liquid properties are taken 9.99 K below the boundary temperature to stay
                    // off the saturation line; the Dittus-Boelter value is scaled by 1.5 as a
                    // starting two-phase coefficient.
                    mT5 = mTRef1 - 9.99;
                    mRefHTCInputs.LiquidSpecificHeat = mBriterioProps.CpPT(mPRef1, mT5, mRefrigerant);
                    mRefHTCInputs.SpecificHeat = mRefHTCInputs.LiquidSpecificHeat;

                    mBriterioProps.TransfP(mPRef1, ref mdummy, ref l5, ref kk5, ref gge, mRefrigerant);
                    mRefHTCInputs.LiquidConductivity = gge;
                    mRefHTCInputs.LiquidDensity = l5;
                    mRefHTCInputs.LiquidViscosity = kk5;
                    mRefHTCInputs.ThermalConductivity = mRefHTCInputs.LiquidConductivity;
                    mRefHTCInputs.Viscosity = mRefHTCInputs.LiquidViscosity;
                    mRefHTCInputs.Density = mRefHTCInputs.LiquidDensity;

                    mU_ph = 1.5 * RLHTCCorrelations.DittusBoelter(mRefHTCInputs);

                    //estimate the outlet temperature by assuming constant HTC
                    mUo = this.GetOverallInnerU(mU_ph, mMaterialThermalR, mContactR, mFoulingR);
                    mCpRatio = MassflowRateAir * mCpAir / (mUo * mSegmentAi);
                    // The wall temperature comes from an air/refrigerant balance with a constant
                    // coefficient. For example, a ratio of 2 with TAirIn 300 K and TRef1 280 K
                    // gives Two = (450 + 280) / 2.5 = 292 K. This seeds the heat flux for the
                    // two-phase iteration.
                    Two = ((mCpRatio - 0.5) * TAirIn + mTRef1) / (0.5 + mCpRatio);

                    HeatLoad = MassflowRateAir * mCpAir * (this.TAirIn - Two);

                    //iterate over length1               
                    mRefHTCInputs.Quality = 0.99;
                    mBriterioProps.TransgP(mPRef1, ref mdummy, ref l5, ref kk5, ref gge, mRefrigerant);
                    mRefHTCInputs.VaporDensity = l5;
                    mRefHTCInputs.VaporViscosity = kk5;
                    mRefHTCInputs.SurfaceTension = mBriterioProps.SigmaTrho(TIn, mRefHTCInputs.LiquidDensity, mRefrigerant);
                    mRefHTCInputs.LatentHeat = mBriterioProps.hgP(mPRef1, mRefrigerant) - mBriterioProps.hfP(mPRef1, mRefrigerant);

                    inputNTU[0] = ((Length - mLength1) / Length);
                    inputNTU[1] = TAirIn;
                    inputNTU[2] = mTRef1;
                    inputNTU[3] = mhRef1;
                    // The heat flux guess seeds the two-phase coefficient iteration in HOut_2ph.
                    inputNTU[4] = Math.Abs(HeatLoad) / mSegmentAi;

                    HOut_2ph(inputNTU, _hhOut11);

                    mLoad2 = _hhOut11[0];
                    mTAirOut2 = _hhOut11[1];
                    hOut = _hhOut11[3];

                    mRefHTCInputs.SegmentLength = (Length - mLength1);
                    mpfric = mCorrelations.GetRTPDP(mRefHTCInputs);
                    mLength2 = Length - mLength1;
                    POut = mPRef1 - mpfric;

                    TAirOut = mTAirOut1 * mLength1 / Length + mTAirOut2 * mLength2 / Length;

                    HeatLoad = mLoad1 + mLoad2;

                    p6 = mBriterioProps.hfP(POut, mRefrigerant);
                    p7 = mBriterioProps.hgP(POut, mRefrigerant);

                    // If the two-phase remainder still leaves the dome, a third single-phase
                    // section is found by a second search that is bounded by the remaining
                    // fraction.
                    if (hOut < p6)
                    {
                        ipcases = 1;
                    }
                    else if (hOut > p7)
                    {
                        ipcases = 2;
                    }

                    if (ipcases == 1 || ipcases == 2)
                    {
                        _x[0] = 2;
                        _x[1] = mPRef1;

                        if (ipcases == 1)
                        {
                            _x[2] = 1;
                        }
                        else
                        {
                            _x[2] = 2;
                        }

                        _x[3] = 2;
                        _x[4] = (Length - mLength1) / Length;


                        GoldSat(inputNTU, _hhOut11, _x, _xg);

                        mLength2 = _xg[0] * Length;

                        mLoad2 = _hhOut11[0];
                        mTAirOut2 = _hhOut11[1];

                        mhRef2 = _hhOut11[3];
                        mPRef2 = _xg[1];
                        mTRef2 = HXFluidPropertiesHelper.TPh(mBriterioProps,mPRef2, mhRef2, mRefrigerant);

                        mLength3 = Length - mLength1 - mLength2;

                        inputNTU[0] = mLength3 / Length;
                        inputNTU[1] = TAirIn;
                        inputNTU[2] = mTRef2;
                        inputNTU[3] = mhRef2;


                        if (ipcases == 1)
                        {
                            // Single-phase properties are taken 1.99 K off saturation, on the
                            // liquid or vapor side, so the property calls do not land in the dome.
                            mBriterioProps.TransPT(mPRef1, (mTRef1 - 1.99), ref l5, ref kk5, ref gge, mRefrigerant);
                            mCpSingle = mBriterioProps.CpPT(mPRef1, (mTRef1 - 1.99), mRefrigerant);
                            mRefHTCInputs.ThermalConductivity = gge;
                            mRefHTCInputs.Viscosity = kk5;
                            mRefHTCInputs.Density = l5;
                            mCpRef = mCpSingle;
                            mRefHTCInputs.SpecificHeat = mCpRef;
                            mU_ph = mCorrelations.GetRLHTC(mRefHTCInputs);

                        }
                        else
                        {
                            mBriterioProps.TransPT(mPRef2, (mTRef2 + 1.99), ref l5, ref kk5, ref gge, mRefrigerant);
                            mCpSingle = mBriterioProps.CpPT(mPRef2, (mTRef2 + 1.99), mRefrigerant);
                            mRefHTCInputs.ThermalConductivity = gge;
                            mRefHTCInputs.Viscosity = kk5;
                            mRefHTCInputs.Density = l5;
                            mCpRef = mCpSingle;
                            mRefHTCInputs.SpecificHeat = mCpRef;
                            mU_ph = mCorrelations.GetRVHTC(mRefHTCInputs);
                        }
                        HOut_1ph(inputNTU, _hhOut11);

                        mTAirOut3 = _hhOut11[1];
                        TOut = _hhOut11[2];
                        hOut = _hhOut11[3];
                        // The total load is taken from the refrigerant enthalpy change across all
                        // three sections.
                        HeatLoad = MassflowRate * (hOut - hIn);

                        TAirOut = mTAirOut1 * mLength1 / Length + mTAirOut2 * mLength2 / Length + mTAirOut3 * mLength3 / Length;

                        mRefHTCInputs.SegmentLength = mLength3;
                        if (ipcases == 1)
                        {
                            mpfric0 = mCorrelations.GetRLDP(mRefHTCInputs);
                        }
                        else
                        {
                            mpfric0 = mCorrelations.GetRVDP(mRefHTCInputs);
                        }

                        POut = mPRef2 - mpfric0;
                    }
                    SegmentHasPhaseChange = true;
                    // Map the section lengths to phases: a vapor inlet runs vapor, two-phase,
                    // liquid, and a liquid inlet runs the reverse.
                    if (qIn >= 1)
                    {
                        mSegLengthVapor = mLength1;
                        mSegLength2Phase = mLength2;
                        mSegLengthLiquid = mLength3;
                    }
                    else
                    {
                        mSegLengthLiquid = mLength1;
                        mSegLength2Phase = mLength2;
                        mSegLengthVapor = mLength3;
                    }
                }
            }
        }

        /// <summary>
        /// Method to calculate the pressure drop for a given phase
        /// </summary>
        /// <param name="phaseConstant">1. subcooled 2. two phase 3. superheated</param>
        /// <param name="inputs">Correlation inputs</param>
        /// <returns>Pressure drop</returns>
        protected double GetPressureDrop(int phaseConstant, RefrigerantHTCDPInputs inputs)
        {
            double rPressureDrop = 0.0;
            switch (phaseConstant)
            {
                case 1:
                    rPressureDrop = mCorrelations.GetRLDP(inputs);
                    break;
                case 2:
                    rPressureDrop = mCorrelations.GetRTPDP(inputs);
                    break;
                case 3:
                    rPressureDrop = mCorrelations.GetRVDP(inputs);
                    break;
                default:
                    break;
            }
            return rPressureDrop;

        }

        /// <summary>
        /// Method to perform golden section search to establish
        /// when phase change occurs within a segment
        /// </summary>
        /// <param name="inNTU">Inlet NTU array</param>
        /// <param name="outNTU">Output array of the segment calculation</param>
        /// <param name="inGold">5 inputs, including,
        /// 1. phase for the pressure drop
        /// 2. inlet pressure (so we can calculate outlet pressure with length2)
        /// 3. typeoftargetedenthalpy
        /// 4. 1 or 2 phase heat transfer
        /// 5. upper bound of the length fraction
        /// </param>
        /// <param name="outGold">2 outputs, 1. length1 2. pressure </param>
        protected void GoldSat(double[] inNTU, double[] outNTU, double[] inGold, double[] outGold)
        {
            long iterbox;
            double bnewT, tnewT, mtemphSub, mtemphCool, mnewT;
            double Tsat_o = 0;
            double pin = 0;
            double mpout = 0;
            // Golden-section fraction, about 0.382. The search runs over the length fraction in
            // [0, inGold[4]].
            double GR = 2 - (1 + Math.Sqrt(5)) / 2;
            int mPhaseConstant = (int)inGold[0];
            double mbT = 0.0;
            double mtT = inGold[4] * 1;
            bnewT = mbT + GR * (mtT - mbT);
            inNTU[0] = bnewT;
            // A clone of the correlation inputs is used, so the trial segment lengths do not
            // overwrite SegmentLength on the shared mRefHTCInputs.
            RefrigerantHTCDPInputs tempDP = (RefrigerantHTCDPInputs)mRefHTCInputs.Clone();
            tempDP.SegmentLength = bnewT * this.Length;

            if (inGold[3] == 1)
            {
                HOut_1ph(inNTU, outNTU);
            }
            else if (inGold[3] == 2)
            {
                HOut_2ph(inNTU, outNTU);
            }
            // The pressure drop is taken over the trial length, and the saturation enthalpy (hf or
            // hg, per inGold[2]) is evaluated at the resulting pressure.
            mpout = GetPressureDrop(mPhaseConstant, tempDP);
            pin = inGold[1] - mpout;
            if (inGold[2] == 1)
            {
                Tsat_o = mBriterioProps.hfP(pin, mRefrigerant);
            }
            else if (inGold[2] == 2)
            {
                Tsat_o = mBriterioProps.hgP(pin, mRefrigerant);
            }
            // The objective is the distance of the trial outlet enthalpy from the saturation
            // enthalpy; its minimum marks where the phase boundary is reached.
            mtemphSub = Math.Abs(outNTU[3] - Tsat_o);
            tnewT = mbT + (1 - GR) * (mtT - mbT);
            inNTU[0] = tnewT;
            tempDP.SegmentLength = tnewT * this.Length;
            if (inGold[3] == 1)
            {
                HOut_1ph(inNTU, outNTU);
            }
            else if (inGold[3] == 2)
            {
                HOut_2ph(inNTU, outNTU);
            }

            mpout = GetPressureDrop(mPhaseConstant, tempDP);
            pin = inGold[1] - mpout;

            if (inGold[2] == 1)
            {
                Tsat_o = mBriterioProps.hfP(pin, mRefrigerant);
            }
            else if (inGold[2] == 2)
            {
                Tsat_o = mBriterioProps.hgP(pin, mRefrigerant);
            }

            mtemphCool = Math.Abs(outNTU[3] - Tsat_o);
            iterbox = 0;

            do
            {
                iterbox = iterbox + 1;
                // A standard golden-section update: the bracket narrows toward the probe with the
                // smaller enthalpy gap, and only one new evaluation is made per pass.
                if (mtemphSub >= mtemphCool)
                {
                    mnewT = bnewT + (1 - GR) * (mtT - bnewT);
                    mbT = bnewT;
                    bnewT = tnewT;
                    mtemphSub = mtemphCool;
                    tnewT = mnewT;
                    inNTU[0] = tnewT;
                    tempDP.SegmentLength = tnewT * this.Length;
                    if (inGold[3] == 1)
                    {
                        HOut_1ph(inNTU, outNTU);
                    }
                    else if (inGold[3] == 2)
                    {
                        HOut_2ph(inNTU, outNTU);
                    }
                    mpout = GetPressureDrop(mPhaseConstant, tempDP);
                    pin = inGold[1] - mpout;
                    if (inGold[2] == 1)
                    {
                        Tsat_o = mBriterioProps.hfP(pin, mRefrigerant);
                    }
                    else if (inGold[2] == 2)
                    {
                        Tsat_o = mBriterioProps.hgP(pin, mRefrigerant);
                    }
                    mtemphCool = Math.Abs(outNTU[3] - Tsat_o);
                }
                else
                {
                    mnewT = mbT + GR * (tnewT - mbT);
                    mtT = tnewT;
                    tnewT = bnewT;
                    mtemphCool = mtemphSub;
                    bnewT = mnewT;
                    inNTU[0] = bnewT;
                    tempDP.SegmentLength = bnewT * this.Length;
                    if (inGold[3] == 1)
                    {
                        HOut_1ph(inNTU, outNTU);
                    }
                    else if (inGold[3] == 2)
                    {
                        HOut_2ph(inNTU, outNTU);
                    }
                    mpout = GetPressureDrop(mPhaseConstant, tempDP);
                    pin = inGold[1] - mpout;
                    if (inGold[2] == 1)
                    {
                        Tsat_o = mBriterioProps.hfP(pin, mRefrigerant);
                    }
                    else if (inGold[2] == 2)
                    {
                        Tsat_o = mBriterioProps.hgP(pin, mRefrigerant);
                    }
                    mtemphSub = Math.Abs(outNTU[3] - Tsat_o);
                }
            } while ((mtemphSub > 9.99) && (mtemphCool > 9.99) && (iterbox <= 100));
            // The reported fraction is the midpoint of the two final probes, while the pressure is
            // from the last evaluated probe.
            outGold[0] = 0.5 * (bnewT + tnewT);
            outGold[1] = pin;
        }

        /// <summary>
        /// Method to divide the segment into regions based on whether
        /// point on the distributed parameter profile yields a phase change or not
        /// This method divides segment into two subsegments
        /// </summary>
        /// <param name="inputNTU">Incoming NTU array to subdivide the segment</param>
        /// <remarks>
        /// For switching from 2-phase to 1-phase, the segment is split into
        /// a 2-phase section followed by a 1-phase section.
        /// </remarks>
        protected void SubdivideSegmentPhase2(double[] inputNTU)
        {
            int ipcases = 0;

            double mTsub, mTcool, mhOut1, mhOut2, mref2dp, p6, p7;
            double mTAirOut1, mTAirOut2;
            double kk1 = 0, l1 = 0, gge = 0;
            double[] mINGold = new double[10];
            double[] _hhOut11 = new double[10];
            double[] _xg = new double[10];

            // User refrigerants are not excluded here, unlike in SubdivideSegmentPhase1.
            if (Fluids.BRITERIOProps.IsGlycol(mRefrigerant)) return;

            if (mRefrigerant != Refrigerant.R201 && this.PIn < mPCrit)
            {
                p6 = mBriterioProps.hfP(POut, mRefrigerant);
                p7 = mBriterioProps.hgP(POut, mRefrigerant);

                // A split is only made if the outlet has left the dome; a segment that stays
                // two-phase is left unchanged.
                if (hOut < p6)
                {
                    ipcases = 1;
                }
                else if (hOut > p7)
                {
                    ipcases = 2;
                }

                if (ipcases == 1 || ipcases == 2)
                {
                    //for switch from 2-phase to 1-phase, the gold search
                    //is done on the fraction of the first segment to a length
                    mINGold[0] = 2;
                    mINGold[1] = PIn;

                    if (ipcases == 1)
                    {
                        mINGold[2] = 1;
                    }
                    else
                    {
                        mINGold[2] = 2;
                    }

                    mINGold[3] = 2;
                    // The search spans the whole length for the two-phase part, using two-phase
                    // transfer and two-phase pressure drop.
                    mINGold[4] = 1;


                    GoldSat(inputNTU, _hhOut11, mINGold, _xg);

                    mLength1 = _xg[0] * Length;

                    mhOut1 = _hhOut11[0];

                    mTAirOut1 = _hhOut11[1];
                    mhRef1 = _hhOut11[3];

                    mPRef1 = _xg[1];
                    mTRef1 = HXFluidPropertiesHelper.TPh(mBriterioProps, mPRef1, mhRef1, mRefrigerant);

                    inputNTU[0] = (Length - mLength1) / Length;
                    inputNTU[1] = TAirIn;
                    inputNTU[2] = mTRef1;
                    inputNTU[3] = mhRef1;

                    if (ipcases == 1)
                    {
                        mBriterioProps.TransPT(mPRef1, (mTRef1 - 1.99), ref l1, ref kk1, ref gge, mRefrigerant);
                        mTsub = mBriterioProps.CpPT(mPRef1, (mTRef1 - 1.99), mRefrigerant);
                        mRefHTCInputs.ThermalConductivity = gge;
                        mRefHTCInputs.Viscosity = kk1;
                        mRefHTCInputs.Density = l1;
                        mCpRef = mTsub;
                        mRefHTCInputs.SpecificHeat = mCpRef;
                        mU_ph = mCorrelations.GetRLHTC(mRefHTCInputs);
                    }
                    else
                    {
                        mBriterioProps.TransPT(mPRef1, (mTRef1 + 1.99), ref l1, ref kk1, ref gge, mRefrigerant);
                        mTcool = mBriterioProps.CpPT(mPRef1, (mTRef1 + 1.99), mRefrigerant);
                        mRefHTCInputs.ThermalConductivity = gge;
                        mRefHTCInputs.Viscosity = kk1;
                        mRefHTCInputs.Density = l1;
                        mCpRef = mTcool;
                        mRefHTCInputs.SpecificHeat = mCpRef;
                        mU_ph = mCorrelations.GetRVHTC(mRefHTCInputs);
                    }
                    HOut_1ph(inputNTU, _hhOut11);


                    //burn the 1 phase length

                    mLength2 = this.Length - mLength1;

                    mhOut2 = _hhOut11[0];
                    mTAirOut2 = _hhOut11[1];

                    TOut = _hhOut11[2];
                    // The total load is the two-phase section load plus the single-phase section
                    // load; [0] of each output is a load despite the mhOut names.
                    HeatLoad = mhOut1 + mhOut2;

                    hOut = _hhOut11[3];

                    //Calculation of pressure drop as well as outlet state of this part
                    mRefHTCInputs.SegmentLength = (mLength2);

                    if (ipcases == 1)
                    {
                        mref2dp = mCorrelations.GetRLDP(mRefHTCInputs);
                    }
                    else
                    {
                        mref2dp = mCorrelations.GetRVDP(mRefHTCInputs);

                    }
                    POut = mPRef1 - mref2dp;

                    TAirOut = mTAirOut1 * this.mLength1 / Length + mTAirOut2 * mLength2 / Length;
                    SegmentHasPhaseChange = true;
                    if (ipcases == 1)
                    {
                        mSegLength2Phase = mLength1;
                        mSegLengthLiquid = mLength2;
                        mSegLengthVapor = 0;
                    }
                    else if (ipcases == 2)
                    {
                        mSegLength2Phase = mLength1;
                        mSegLengthVapor = mLength2;
                        mSegLengthLiquid = 0;
                    }
                }
            }
        }

        /// <summary>
        /// Method to calculate the mass-flux based on the pressure drop correlations - no dehumidification yet
        /// </summary>
        /// <param name="rPin">Inlet refrigerant state point at its inlet</param>
        /// <param name="rPout">Outlet refrigerant state point at its outlet</param>
        /// <param name="rh">Inlet enthalpy</param>
        /// <param name="rNseg">Number of segments</param>
        /// <returns>Mass-flow rate</returns>
        protected double TubeInitMF(double rPin, double rPout, double rh, double rNseg)
        {
            double mProps;
            double mDeltaP, mVelocity;
            double mDensity = 0, mVisc = 0, mQ = 0, rTemp = 0;

            double[] rProps = new double[15];

            mDeltaP = Math.Abs(rPin - rPout);

            if (mRefrigerant == Refrigerant.R201)
            {
                // The property array is freshly allocated, so these reads give its zero defaults.
                mQ = rProps[CEEEAWMIX.BulkQ];
                mDensity = rProps[CEEEAWMIX.BulkRHO];
                //! Define the estimated viscosity in the expression
                if (mQ < 0) //! This means it is an inlet segment
                {
                    // Fixed viscosity guesses: the liquid-side value for an inlet, the vapor-side
                    // value for an outlet, and their mean in between.
                    mVisc = 115.2 * Math.Pow(10, -6);
                }
                else if (mQ > 1) //! This means it is an outlet segment
                {
                    mVisc = 10.35 * Math.Pow(10, -6);
                }
                else
                {
                    mVisc = 0.5 * (115.2 * Math.Pow(10, -6) + 10.35 * Math.Pow(10, -6));
                }
            }
            else
            {
                double rSpecEnt = 0;
                double rProp1 = 0;
                double rProp2 = 0;
                mBriterioProps.PhFlash(rPin, rh, ref rTemp, ref mDensity, ref mQ, ref rSpecEnt, ref rProp1, ref rProp2, mRefrigerant);
                mVisc = mBriterioProps.muTrho(rTemp, mDensity, mRefrigerant);
            }

            // Turbulent Blasius-type friction solved for velocity. With dP proportional to v^1.75,
            // the exponent 1/1.75 = 0.5714 recovers v.
            double temp1 = 0.1575 * rNseg * Length * Math.Pow(mDensity, 0.75) * Math.Pow(mVisc, 0.25) * Math.Pow(this.SegmentData.TubeID, -1.25);

            mVelocity = Math.Pow(mDeltaP / temp1, 0.5714285714285714);
            mProps = mCrossA * mDensity * mVelocity;

            return mProps;
        }

        /// <summary>
        /// Overridden method to update inlet properties of the segment
        /// </summary>
        /// <param name="inletPhase">Current phase of inlet refrigerant</param>
        /// <param name="refHTCInputs">Refrigerant correlation inputs</param>
        protected override void UpdateSegmentInletProperties(ref int inletPhase, RefrigerantHTCDPInputs refHTCInputs)
        {
            //update refrigerant inlet properties
            base.UpdateSegmentInletProperties(ref inletPhase, refHTCInputs);

            if (this.mVAir == 0)
            {
                //update air properties for natural convection
                this.mBetaAir = this.mAirProperties.Beta_T(TAirIn, MELTEREN.Units.UnitSystem.Default);
                this.mkAir = mAirProperties.k_T(TAirIn, MELTEREN.Units.UnitSystem.Default);
                this.mrhoAir = mAirProperties.rho_TPRH(this.TAirIn, this.PAirIn, this.RHAirIn, MELTEREN.Units.UnitSystem.Default);
                this.mMuAir = this.mAirProperties.mu_T(this.TAirIn, MELTEREN.Units.UnitSystem.Default);
            }

        }

        /// <summary>
        /// Method to populate segment properties
        /// </summary>       
        protected void PopulateSegmentProperties(RefrigerantHTCDPInputs htcInputs)
        {
            htcInputs.Refrigerant = (int)mRefrigerant;
            htcInputs.TubeID = this.mTubeID;
            htcInputs.TubeOD = this.mTubeOD;
            htcInputs.HXType = 2;
            htcInputs.TubeRoughness = this.mTubeSurfaceRoughness;
        }

        /// <summary>
        /// Method to calculate outlet properties of a simple segment
        /// </summary>
        protected void UpdateOutletProperties()
        {
            // Slots are [0] temperature in °C, [1] pressure in kPa, [2] humidity ratio or RH,
            // matching the psychrometric calls below.
            double[] mHairOut = new double[5];
            double rTemp = 0, rQuality = 0, rDen = 0, rEntropy = 0;

            //refrigerant side
            if (mRefrigerant != Refrigerant.R201)
            {
                // Glycols, user fluids and single-phase fluids skip the flash calculation: the
                // outlet temperature follows from cp, and quality is flagged as -1.
                if (HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant) || Fluids.BRITERIOProps.IsGlycol(mRefrigerant) ||
                    MELTEREN.Fluids.BRITERIOProps.IsUserRefrigerant(mRefrigerant))
                {
                    qOut = -1;
                    TOut = TIn + HeatLoad / (this.MassflowRate * mCpRef);
                }
                else
                {
                    mBriterioProps.PhFlashCp(POut, hOut, ref rTemp, ref rDen, ref rQuality, ref rEntropy, mRefrigerant);
                    
                    qOut = rQuality;
                    TOut = rTemp;
                    DensityOut = rDen;
                }
            }

            //air side
            double Rh_Air_out;
            // Dry-coil defaults: the humidity ratio is unchanged and the whole load is sensible.
            // The dehumidification branch overwrites these.
            HRAirOut = HRAirIn;
            hAirOut = hAirIn - this.HeatLoad / MassflowRateAir;
            mHairOut[0] = TAirOut - 273.15;
            mHairOut[1] = 101.325;
            mHairOut[2] = HRAirOut;
            Rh_Air_out = mAirProperties.RH_TPW(mHairOut[0], mHairOut[1], mHairOut[2], MELTEREN.Units.UnitSystem.SIK);
            RHAirOut = Rh_Air_out;

            this.LatentHeatLoad = 0;
            this.SensibleHeatLoad = this.HeatLoad;
            this.Condensate = 0;

            double TT;
            double Rair;
            double Twres_res;

            // Rair is the refrigerant-side resistance chain (film, wall, contact, fouling) divided
            // by the inner area, so HeatLoad times Rair is the wall-to-refrigerant temperature
            // rise.
            Rair = (1 / (mU_ph) + mMaterialThermalR + mContactR + mFoulingR)
                / mSegmentAi;

            // First wall temperature estimate: the mean refrigerant temperature plus the rise
            // across the inner resistance. Dehumidification is only modelled when this falls more
            // than 1 K below the air dew point.
            TT = HeatLoad * Rair + 0.5 * (TIn + TOut);

            Twres_res = 0;
            double twtemp1 = 0, twinitemp1 = 0, twinitemp2 = 0, twinit = 0, twinit2 = 0;
            double fobj = 0;
            double bwall;
            double htc_align = 0;

            // The golden-section step constant is 2 - 1.618..., about 0.382. Probe points sit at
            // 38.2% and 61.8% of the bracket.
            bwall = 2 - (1 + Math.Sqrt(5)) / 2;
            int iter1 = 0;
            mSegmentAo = this.FinRatio * mSegmentAp;
            if (TT < mTAirDew-1.0)      //Dehumidification, with a margin of 1.0 on the dew point
            {
                try
                {
                    // htc_align is the air-side transfer number (mass transfer coefficient times
                    // wetted area and fin effectiveness, over the air mass flow). It sets the
                    // enthalpy weighting used by Twres and by the outlet air update below.
                    htc_align = mHD * mSegmentAo * FinEffectiveness / MassflowRateAir;
                    iter1 = 0;
                    // The wall temperature search is bracketed between the dry-wall estimate and
                    // the air dew point.
                    twinit = TT;
                    twinit2 = mTAirDew;

                    twtemp1 = twinit + bwall * (twinit2 - twinit);

                    // The first probe residual is kept in twinitemp1 and the second in fobj; the
                    // loop below shrinks the bracket toward the smaller residual.
                    twinitemp1 = Twres(twtemp1, hAirIn, hIn, TIn, POut, MassflowRateAir, MassflowRate, mNH3MassFraction, htc_align, Rair);

                    twinitemp2 = twinit + (1.0 - bwall) * (twinit2 - twinit);

                    fobj = Twres(twinitemp2, hAirIn, hIn, TIn, POut, MassflowRateAir, MassflowRate, mNH3MassFraction, htc_align, Rair);

                    do
                    {
                        iter1 = iter1 + 1;

                        // When the lower probe's residual is not smaller, the bracket's low end
                        // moves up to it, the upper probe becomes the lower one, and only one new
                        // residual is computed.
                        if (twinitemp1 >= fobj)
                        {
                            Twres_res = twtemp1 + (1.0 - bwall) * (twinit2 - twtemp1);
                            twinit = twtemp1;
                            twtemp1 = twinitemp2;
                            twinitemp1 = fobj;
                            twinitemp2 = Twres_res;
                            fobj = Twres(twinitemp2, hAirIn, hIn, TIn, POut, MassflowRateAir, MassflowRate, mNH3MassFraction, htc_align, Rair);
                        }
                        else
                        {
                            // Otherwise the bracket's high end moves down to the upper probe, and
                            // a new lower probe is placed at 38.2% of the narrowed bracket.
                            Twres_res = twinit + bwall * (twinitemp2 - twinit);
                            twinit2 = twinitemp2;
                            twinitemp2 = twtemp1;
                            fobj = twinitemp1;
                            twtemp1 = Twres_res;
                            twinitemp1 = Twres(twtemp1, hAirIn, hIn, TIn, POut, MassflowRateAir, MassflowRate, mNH3MassFraction, htc_align, Rair);
                        }

                    } while ((twinitemp1 > DeHumError && fobj > DeHumError && iter1 <= DeHumIterMax));
                }
                catch (Exception e7)
                {
                    throw new ApplicationException(FormatErrorMessage("Error in dehumidification iteration"), e7);
                }

                double hr;
                // Use whichever probe met the tolerance; if neither did, take the midpoint of the
                // two probes.
                if (twinitemp1 <= DeHumError)
                {
                    TT = twtemp1;
                }
                else if (fobj <= DeHumError)
                {
                    TT = twinitemp2;
                }
                else
                {
                    TT = 0.5 * (twtemp1 + twinitemp2);
                }

                mHairOut[0] = ((TT - 273.15));
                // Air at the wall is taken as saturated (100 % RH) at the converged wall
                // temperature.
                mHairOut[2] = 100;
                double _mwboxair1;
                double _hsatoboxair1;
                double hsatboxair2;

                _mwboxair1 = mAirProperties.W_TPRH(mHairOut[0], mHairOut[1], mHairOut[2], MELTEREN.Units.UnitSystem.SIK);
                _hsatoboxair1 = mAirProperties.h_TW(mHairOut[0], _mwboxair1, MELTEREN.Units.UnitSystem.SIK);
                hsatboxair2 = _hsatoboxair1 * 1000;
                hr = _mwboxair1;

                // Outlet air enthalpy comes from the same weighted mean used in Twres: with
                // htc_align = 0.4, hAirOut = (0.8 hAirIn + 0.4 hsat) / 1.2.
                hAirOut = ((1.0 - 0.5 * htc_align) * hAirIn + htc_align * hsatboxair2) / (1.0 + 0.5 * htc_align);
                // The total load is recomputed from the air enthalpy drop and replaces the dry
                // estimate, so the refrigerant outlet is re-derived from it.
                HeatLoad = MassflowRateAir * (hAirIn - hAirOut);

                hOut = HeatLoad / MassflowRate + hIn;
                if (mRefrigerant != Refrigerant.R201)
                {
                    if (Fluids.BRITERIOProps.IsGlycol(mRefrigerant) || MELTEREN.Fluids.BRITERIOProps.IsUserRefrigerant(mRefrigerant) ||
                        HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant))
                    {
                        TOut = TIn + HeatLoad / (this.MassflowRate * mCpRef);
                        qOut = -1;
                    }
                    else
                    {
                        mBriterioProps.PhFlashCp(POut, hOut, ref rTemp, ref rDen, ref rQuality, ref rEntropy, mRefrigerant);
                        TOut = rTemp;
                        qOut = rQuality;
                    }
                }
                //in/out RH relevant for steady state application only
                HRAirOut = (1.0 - 0.5 * htc_align) * HRAirIn + htc_align * hr;
                HRAirOut = HRAirOut / (1.0 + 0.5 * htc_align);
                this.Condensate = MassflowRateAir * (HRAirIn - HRAirOut);
                this.LatentHeatLoad = 0;
                // Below 273.15 K the water phase-change enthalpy comes from the sub-zero routine,
                // otherwise from the water saturation hg - hf.
                if (TT < 273.15)
                {
                    this.LatentHeatLoad = this.mBriterioProps.hfgWaterSubZero(TT);
                }
                else
                {                    
                    this.LatentHeatLoad = this.mBriterioProps.hgT(TT, Refrigerant.Water) - this.mBriterioProps.hfT(TT, Refrigerant.Water);
                }

                this.LatentHeatLoad = this.Condensate * this.LatentHeatLoad;
                this.SensibleHeatLoad = this.HeatLoad - this.LatentHeatLoad;

                // The sensible air temperature drop uses a fixed air cp of 1000 J/(kg K). For
                // example, a 500 W sensible load at 0.25 kg/s gives a 2 K drop.
                double mCpa = 1000;    
                TAirOut = this.TAirIn - this.SensibleHeatLoad / (this.MassflowRateAir * mCpa);
            }
        }
        #endregion
    }
}
