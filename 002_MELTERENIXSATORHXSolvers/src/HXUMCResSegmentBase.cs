/*
 * Holds the state shared by residential U-channel segments: property and correlation handles,
 * refrigerant inlet and outlet states, the port list, and per-segment results exposed through
 * properties. SetSegmentInputs wires in the fluid and air property objects from the input data
 * before any solve. Derived segments override Energy and Hydraulic. After their ports run, the
 * protected helpers fold port results into segment values: UpdateOutletProperties mixes port
 * outlets by mass flow and flashes the mixed state, SumPortProperties adds up the loads, and
 * AvgPortProperties averages heat-transfer values. Each of these loops starts at port index 1.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using MELTEREN.Fluids;
using MELTEREN.IXSATOR.Correlations;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// U-Channel Residential Segment Base
    /// </summary>
    public class HXUMCResSegmentBase:HXSegment,IHXUMCSegment
    {

        #region Constructor/Destructor
        public HXUMCResSegmentBase()
        {}
        #endregion

        #region Protected Declarations

        /// <summary>
        /// The refrigerant property object taken from the segment inputs; UpdateOutletProperties
        /// uses it for the outlet flash.
        /// </summary>
        protected BRITERIOProps mBRITERIOProps;
        protected CAIRITF mAirProps;
        protected HXTFMCCorrelations mCorrelations;
        protected Refrigerant mRefrigerant;

        protected double mLatentHeatLoad;
        protected double mSensibleHeatLoad;
        protected double mRLHeatLoad;
        protected double mRTPHeatLoad;
        protected double mRVHeatLoad;

        protected double mRLLength;
        protected double mRTPLength;
        protected double mRVLength;

        protected double mRLCharge;
        protected double mRTPCharge;
        protected double mRVCharge;

        protected double mCondensate;
        protected double mCharge;
        protected double mHeatload;
        protected double mLength;

        protected double mRHTC;
        protected double mAHTC;
        protected double mFinEffectiveness;

        protected double mTubeCondensate;

        protected double mRRe;

        protected int mIndex;
        protected int mTubeIndex;

        protected Refrigerant mSecondaryFluid = Refrigerant.R123;

        /// <summary>
        /// The typed view of the inputs given to SetSegmentInputs; it stays null until that call.
        /// </summary>
        protected HXUMCResSegmentInputData mSegmentInputs;

        // HXUMCPort Members
        protected List<IHXUMCPort> mPorts = new List<IHXUMCPort>();
        protected PortState mRInlet = new PortState();
        /// <summary>
        /// UpdateOutletProperties writes the mixed port outlet values into this state.
        /// </summary>
        protected PortState mROutlet = new PortState();
        /// <summary>
        /// The segment's total refrigerant flow; the derived segment splits it evenly across ports,
        /// and UpdateOutletProperties divides by it.
        /// </summary>
        protected double mMassflowRate;

        /// <summary>
        /// Kept here and pushed to each port by the TraceDetails setter.
        /// </summary>
        private TraceSwitch mTraceSwitch;
        #endregion

        #region Public Properties
        public int Index
        {
            get { return mIndex; }
            set { mIndex = value; }
        }
        public int TubeIndex
        {
            get { return mTubeIndex; }
            set { mTubeIndex = value; }
        }
        #endregion

        #region Public Functions
        /// <summary>
        /// Subclasses supply the energy pass; calling this base version throws.
        /// </summary>
        public virtual void Energy()
        {
            throw new NotImplementedException();
        }

        public virtual void Hydraulic()
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// An input object that is not an HXUMCResSegmentInputData becomes null through the
        /// as-cast, and the next line then throws NullReferenceException; otherwise the method
        /// returns true.
        /// </summary>
        public bool SetSegmentInputs(IHXSegmentInputData segmentInputs)
        {

            mSegmentInputs = segmentInputs as HXUMCResSegmentInputData;
            mBRITERIOProps = mSegmentInputs.RefrigerantProperties;
            mRefrigerant = mSegmentInputs.Refrigerant;
            mAirProps = mSegmentInputs.AirProperties;

            return true;
        }
        #endregion

        #region IHXUMCSegment Members

        public TraceSwitch TraceDetails
        {
            get
            {
                return mTraceSwitch;
            }
            set
            {
                // Only ports present at this moment receive the switch (from index 1 on), so ports
                // added later need the property to be set again.
                mTraceSwitch = value;
                SetPortTrace();
            }
        }

        /// <summary>
        /// User data passed in by Heat Exchanger
        /// </summary>
        public object UserData
        {
            get
            {
                throw new NotImplementedException();
            }
            set
            {
                throw new NotImplementedException();
            }
        }

        /// <summary>
        /// U-Channel Ports Container
        /// </summary>
        public List<IHXUMCPort> Ports
        {
            // Entry 0 is never read by the loops in this class or the derived segment; ports live
            // at index 1 onward.
            get { return mPorts; } 
        }

        /// <summary>
        /// Parameterization Length
        /// </summary>
        public double Length
        {
            get
            {
                return mLength;
            }
            set
            {
                mLength = value;
            }
        }

        /// <summary>
        /// Parameterization RHTC
        /// </summary>
        public double RHTC
        {
            get
            {
                return mRHTC;
            }
            set
            {
                mRHTC = value;
            }
        }

        /// <summary>
        /// Parameterization Charge
        /// </summary>
        public double Charge
        {
            get
            {
                return mCharge;
            }
            set
            {
                mCharge = value;
            }
        }

        /// <summary>
        /// Parameterization Heat Load
        /// </summary>
        public double HeatLoad
        {
            get
            {
                return mHeatload;
            }
            set
            {
                mHeatload = value;
            }
        }

        /// <summary>
        /// Parameterization Sensible Heat Load
        /// </summary>
        public double SensibleHeatLoad
        {
            get
            {
                return mSensibleHeatLoad;
            }
            set
            {
                mSensibleHeatLoad = value;
            }
        }

        /// <summary>
        /// Parameterization Latent Heat Load
        /// </summary>
        public double LatentHeatLoad
        {
            get
            {
                return mLatentHeatLoad;
            }
            set
            {
                mLatentHeatLoad = value;
            }
        }

        /// <summary>
        /// Parameterization Liquid Heat Load
        /// </summary>
        public double RLHeatLoad
        {
            get
            {
                return mRLHeatLoad;
            }
            set
            {
                mRLHeatLoad = value;
            }
        }

        /// <summary>
        /// Parameterization Two-Phase Heat Load
        /// </summary>
        public double RTPHeatLoad
        {
            get
            {
                return mRTPHeatLoad;
            }
            set
            {
                mRTPHeatLoad = value;
            }
        }

        /// <summary>
        /// Parameterization Vapor Heat Load
        /// </summary>
        public double RVHeatLoad
        {
            get
            {
                return mRVHeatLoad;
            }
            set
            {
                mRVHeatLoad = value;
            }
        }

        /// <summary>
        /// Parameterization Liquid Length
        /// </summary>
        public double RLLength
        {
            get
            {
                return mRLLength;
            }
            set
            {
                mRLLength = value;
            }
        }

        /// <summary>
        /// Parameterization Two-Phase Length
        /// </summary>
        public double RTPLength
        {
            get
            {
                return mRTPLength;
            }
            set
            {
                mRTPLength = value;
            }
        }

        /// <summary>
        /// Parameterization Vapor Length
        /// </summary>
        public double RVLength
        {
            get
            {
                return mRVLength;
            }
            set
            {
                mRVLength = value;
            }
        }

        /// <summary>
        /// Parameterization Liquid Charge
        /// </summary>
        public double RLCharge
        {
            get
            {
                return mRLCharge;
            }
            set
            {
                mRLCharge = value;
            }
        }

        /// <summary>
        /// Parameterization Two-Phase Charge
        /// </summary>
        public double RTPCharge
        {
            get
            {
                return mRTPCharge;
            }
            set
            {
                mRTPCharge = value;
            }
        }

        /// <summary>
        /// Parameterization Vapor Charge
        /// </summary>
        public double RVCharge
        {
            get
            {
                return mRVCharge;
            }
            set
            {
                mRVCharge = value;
            }
        }

        /// <summary>
        /// Parameterization Condensate
        /// </summary>
        public double Condensate
        {
            get
            {
                return mCondensate;
            }
            set
            {
                mCondensate = value;
            }
        }

        /// <summary>
        /// Parameterization Tube Condensate
        /// </summary>
        public double TubeCondensate
        {
            get
            {
                return mTubeCondensate;
            }
            set
            {
                mTubeCondensate = value;
            }
        }

        /// <summary>
        /// Parameterization Refrigerant Reynolds Number
        /// </summary>
        public double RRe
        {
            get
            {
                return mRRe;
            }
            set
            {
                mRRe = value;
            }
        }

        /// <summary>
        /// Parameterization Fin Effectiveness
        /// </summary>
        public double FinEffectiveness
        {
            get
            {
                return mFinEffectiveness;
            }
            set
            {
                mFinEffectiveness = value;
            }
        }

        /// <summary>
        /// Parameterization AHTC
        /// </summary>
        public double AHTC
        {
            get
            {
                return mAHTC;
            }
            set
            {
                mAHTC = value;
            }
        }

        /// <summary>
        /// Segment Refrigerant Inlet Port State 
        /// </summary>
        public PortState RInlet
        {
            get { return mRInlet; } 
            set { mRInlet = value; } 
        }

        /// <summary>
        /// Segment Refrigerant Outlet Port State 
        /// </summary>
        public PortState ROutlet
        {
            get { return mROutlet; } 
            set { mROutlet = value; } 
        }

        /// <summary>
        /// Segment Refrigerant Mass Flow Rate
        /// </summary>
        public double MassflowRate
        {
            get { return mMassflowRate; } 
            set { mMassflowRate = value; } 
        }

        #endregion

        #region Protected Functions

        private void SetPortTrace()
        {
            if (Ports == null)
                return;

            for (int i = 1; i < Ports.Count; i++)
            {
                Ports[i].TraceDetails = TraceDetails;
            }
        }
        /// <summary>
        /// Sums all the Segment Associated ports properties.
        /// </summary>
        protected virtual void SumPortProperties(
                               ref double heatLoad, 
                               ref double sensibleHeatLoad,
                               ref double latentHeatLoad,
                               ref double charge,
                               ref double condensate,
                               ref double tubeCondensate)
        {
            // The outputs are reset first, so whatever the caller passed in is discarded.
            heatLoad = 0;
            sensibleHeatLoad = 0;
            latentHeatLoad = 0;
            charge = 0;
            condensate = 0;
            tubeCondensate = 0;

            // When Ports holds only the entry at index 0, every total stays zero.
            for (int i = 1; i <= Ports.Count-1; i++)
            {
                heatLoad += Ports[i].HeatLoad;
                sensibleHeatLoad += Ports[i].SensibleHeatLoad;
                latentHeatLoad += Ports[i].LatentHeatLoad;
                charge += Ports[i].Charge;
                condensate += Ports[i].Condensate;
                tubeCondensate += Ports[i].TubeCondensate;
            }
        }

        /// <summary>
        /// Averages all the Segment Associated ports properties
        /// </summary>
        protected virtual void AvgPortProperties(
            ref double ahtc,
            ref double etas,
            ref double re,
            ref double Rhtc)
        {
            ahtc = 0;
            etas = 0;
            re = 0;
            Rhtc = 0;

            // Each port adds both its top and bottom air values, so the air-side sums are later
            // divided by twice the port count.
            for (int i = 1; i <= Ports.Count-1; i++)
            {
                ahtc += Ports[i].AirTopIn.AHTC;
                ahtc += Ports[i].AirBottomIn.AHTC;
                etas += Ports[i].AirTopIn.FinEffectiveness;
                etas += Ports[i].AirBottomIn.FinEffectiveness;
                re += Ports[i].RRe;
                Rhtc += Ports[i].RHTC;
            }
            // Example: three ports with an air HTC sum of 600 over six sides give 600 / 3 / 2 =
            // 100. With a single entry in Ports the count is zero, and each average becomes 0/0,
            // which is NaN.
            double num = Ports.Count - 1.0f;
            ahtc = ahtc / num / 2.0f;
            etas = etas / num / 2.0f;
            re = re / num;
            Rhtc = Rhtc / num;
        }

        /// <summary>
        /// Updates Segment Outlet port Properties.
        /// </summary>
        protected void UpdateOutletProperties()
        {
            double T_Out = 0.0f;
            double rho = 0.0f;
            double q = 0.0f;

            double Cp = 0;

            double p_out = 0;
            double h_out = 0;
            // Sums the port outlet temperature, pressure and enthalpy, each weighted by port mass
            // flow.
            for (int i = 1; i < Ports.Count; i++)
            {
                T_Out += Ports[i].ROutlet.T * Ports[i].MassflowRate;
                p_out += Ports[i].ROutlet.P * Ports[i].MassflowRate;
                h_out += Ports[i].ROutlet.h * Ports[i].MassflowRate;
            }

            // Dividing by the segment flow gives a true mean when it equals the sum of the port
            // flows, as the even split in the derived segment ensures; e.g. two ports of 0.01 at
            // 10 and 20 with a segment flow of 0.02 give 15.
            ROutlet.T = T_Out / MassflowRate;
            ROutlet.P = p_out / MassflowRate;
            ROutlet.h = h_out / MassflowRate;

            // For the microchannel placeholder fluid the weighted temperature is kept and quality
            // is left unchanged.
            if (mRefrigerant == Refrigerant.rfMICROCHANNEL)
            {
                return;
            }

            // Fluids treated as single-phase get quality -1; the port code reads any q <= 0 as
            // liquid when it picks correlations, and the weighted temperature is kept.
            if (BRITERIOProps.IsGlycol(mRefrigerant) ||
                BRITERIOProps.IsUserRefrigerant(mRefrigerant) ||
                HXFluidPropertiesHelper.IsSinglePhaseNonRefpropFluid(mRefrigerant))
            {
                ROutlet.q = -1.0f;
                return;
            }

            // throws the exceptions if refrigerant flows are outside saturation dome
            try
            {
                // T_Out is reset so a failed flash does not leave the weighted mean in place. On
                // failure the error is traced and passed on to the caller.
                T_Out = 0.0f;
                // A pressure-enthalpy flash of the mixed state gives the temperature and quality
                // written to the outlet below.
                mBRITERIOProps.PhFlashCp(mROutlet.P, mROutlet.h, ref T_Out, ref rho, ref q, ref Cp, mRefrigerant);
            }
            catch (BRITERIOPropsException cp_ex)
            {
                Trace.WriteIf(TraceDetails.TraceError, cp_ex.Message + System.Environment.NewLine + cp_ex.GetDetailedMessage());
                throw;
            }

            // Reached only after a successful flash; the fields written here are the same objects
            // exposed as ROutlet.
            mROutlet.q = q;
            mROutlet.T = T_Out;
        }

        #endregion
    }
}
