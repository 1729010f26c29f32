using System;
using System.Linq;
using System.Text;
using MELTEREN.Fluids;
using MELTEREN.IXSATOR.Correlations;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Finned Tube HX Segment Class
    /// </summary>
    public class HXFTSegment : HXSegment, IHXFTSegment
    {
        #region Local Constants

        /// <summary>
        /// Smallest heat load used in place of an exactly zero result in HOut_2ph, and also its
        /// relative convergence tolerance of 1 percent. Elsewhere it is reused as a quality of
        /// 0.01.
        /// </summary>
        public const double HeatLoadMin = 0.01;
        /// <summary>
        /// Upper bound on the heat flux and HTC iterations in HOut_2ph. Going past it throws.
        /// </summary>
        public const int HTC2phIterMax = 100;
        /// <summary>
        /// Upper bound on the golden section iterations that search for the wall temperature during
        /// dehumidification.
        /// </summary>
        public const int DeHumIterMax = 100;
        /// <summary>
        /// A wall temperature residual from Twres at or below this value, in K, counts as
        /// converged.
        /// </summary>
        public const double DeHumError = 0.1;
        public const double TwsError = 1.0;

        #endregion

        #region Protected Members

        protected double mTubeID;
        protected double mTubeInnerHeight;
        protected double mTubeInnerWidth;
        protected double mTubeThickness;
        protected bool mSegmentHasPhaseChange;
        protected double mSegmentVolume;
        protected bool mUseSubdividedSegmentModel;
        protected double mFinEfficiency;
        protected double mFinRatio;
        protected double mLength1;
        protected double mLength2;
        protected double mLength3;
        protected double mPRef1;
        protected double mhRef1;
        protected double mTRef1;
        protected double mPRef2;
        protected double mhRef2;
        protected double mTRef2;
        protected double mUPh;
        protected double mRHTC;
        protected double mSegLengthLiquid;
        protected double mSegLength2Phase;
        protected double mSegLengthVapor;
        protected bool SegmentHasPhaseChange;

        protected double mNH3MassFraction;
        protected double mPCrit;
        protected double mTCrit;
        protected double mrhoCrit;
        protected IHXFTSegmentInputData mSegmentData;

        /// <summary>
        /// Shared HTC inputs that the subdivision routines mutate in place. GoldSat clones them
        /// before changing SegmentLength, so that its trial lengths do not leak into later
        /// correlation calls.
        /// </summary>
        protected RefrigerantHTCDPInputs mRefHTCInputs = new RefrigerantHTCDPInputs();
        protected RefrigerantHTCDPInputs mRefDPInputs = new RefrigerantHTCDPInputs();

        #endregion

        #region Constructors

        public HXFTSegment()
        {
            mUseSubdividedSegmentModel = true; // Segment Subdivision Approach is default
        }

        #endregion

        #region IHXFTSegment Implementation

        /// <summary>
        /// Base inputs go in first so Length is set before the SegmentData setter derives areas and
        /// volume from it. Always returns true.
        /// </summary>
        public Boolean SetFTSegmentInputs(IHXFTSegmentInputData segmentData)
        {
            Boolean bRet = true;
            SetSegmentInputs(segmentData);
            this.SegmentData = segmentData;
            return (bRet);
        }

        /// <summary>
        /// Get set the segment input data
        /// </summary>
        public IHXFTSegmentInputData SegmentData
        {
            get
            {
                return mSegmentData;
            }
            set
            {
                // A null value, or one the cast does not accept, fails on the next line with a
                // NullReferenceException.
                mSegmentData = value as IHXFTSegmentInputData;
                //Initializing finned tube segment data
                mAirProperties = mSegmentData.AirProperties;
                mTubeInnerHeight = mSegmentData.TubeInnerHeight;
                mTubeInnerWidth = mSegmentData.TubeInnerWidth;
                mTubeID = mSegmentData.TubePortHydraulicDiameter;
                mTubeThickness = mSegmentData.TubeThickness;
                mContactR = mSegmentData.FinContactResistance;
                mFoulingR = mSegmentData.FoulingResistance;
                mFinRatio = mSegmentData.FinRatio;

                // WARNING - AIR ALREADY SET ON SEGMENTS - DANGER TO USE THIS 
                mBriterioProps = mSegmentData.RefrigerantProperties;
                mRefrigerant = mSegmentData.Refrigerant;
                mAirProperties = mSegmentData.AirProperties;
                mCorrelations = mSegmentData.Correlations;
                mrhoCrit = mSegmentData.rhoCrit;
                mPCrit = mSegmentData.PCrit;
                mTCrit = mSegmentData.TCrit;


                // Wall conduction resistance per unit area, equal to thickness over conductivity.
                // Example: 0.0003 m / 200 W/m-K = 1.5e-6 m2-K/W.
                mMaterialThermalR = mTubeThickness / mSegmentData.TubeThermalConductivity;
                // Inner wetted area is the port perimeter times length. Example: H=0.002, W=0.02,
                // L=0.1 m gives 2*0.022*0.1 = 0.0044 m2.
                mSegmentAi = 2 * (mTubeInnerHeight + mTubeInnerWidth) * mLength;
                // Outer prime area grows each of the four sides by 2*thickness. With t=0.0003 m
                // and the example above, that is 2*(0.022+0.0012)*0.1 = 0.00464 m2.
                mSegmentAp = 2 * (mTubeInnerHeight + mTubeInnerWidth + 4 * mTubeThickness) * Length;
                mCrossA = mTubeInnerHeight * mTubeInnerWidth;
                mSegmentVolume = mCrossA * Length;

                // Both input sets share the same critical constants and port geometry. Per-call
                // quantities such as quality, flux and length are set later.
                mRefHTCInputs.PressureCritical = mPCrit;
                mRefHTCInputs.TemperatureCritical = mTCrit;
                mRefHTCInputs.DensityCritical = mrhoCrit;

                mRefDPInputs.PressureCritical = mPCrit;
                mRefDPInputs.TemperatureCritical = mTCrit;
                mRefDPInputs.DensityCritical = mrhoCrit;
                mRefDPInputs.TubePortHydraulicDiameter= mSegmentData.TubePortHydraulicDiameter;
                mRefDPInputs.TubePortCrossSectionArea = mCrossA;

                mRefHTCInputs.TubePortHydraulicDiameter = mSegmentData.TubePortHydraulicDiameter;
                mRefHTCInputs.TubePortCrossSectionArea = mCrossA;

            }
        }

        /// <summary>
        /// Calculate segment charge
        /// </summary>
        /// <returns>the refrigerant charge in segment (in kg)</returns>
        protected virtual double CalculateCharge()
        {
            double rho = 0; double rhof = 0; double rhog = 0; double muf = 0; double mug = 0;
            double xout = 0; double p = 0; double sigma = 0; double xvoid = 0; double pPa = 1;
            double charge; VoidFractionInputs voidInp = new VoidFractionInputs();

            // Dry air is treated as single phase at the inlet density throughout.
            if (mRefrigerant == Refrigerant.DryAir)
            {
                charge = mrhoIn * mSegmentVolume;
            }
            else if (mSegmentHasPhaseChange == false) // Segment is single phase fluid
            {
                // A quality at or beyond 0 or 1 means single phase, so inlet density times volume
                // is used.
                if (qIn >= 1 || qIn <= 0) // Liquid-only or Vapor-only segment
                {
                    charge = mrhoIn * mSegmentVolume;
                }
                else // segment is two phase
                {
                    voidInp.TubeID = SegmentData.TubePortHydraulicDiameter;
                    voidInp.MassFlowRate = Math.Abs(MassflowRate);
                    voidInp.Quality = qIn;
                    mBriterioProps.TransfP(PIn, ref p, ref rho, ref muf, ref sigma, mRefrigerant);
                    voidInp.LiquidDensity = rho;
                    voidInp.LiquidViscosity = muf;
                    mBriterioProps.TransgP(PIn, ref xout, ref rho, ref mug, ref sigma, mRefrigerant);
                    voidInp.VaporDensity = rho;
                    voidInp.VaporViscosity = mug;
                    voidInp.SurfaceTension = mBriterioProps.SigmaTrho(TIn, voidInp.LiquidDensity, mRefrigerant);
                    // The charge splits by void fraction alpha: liquid mass (1-alpha)*rhof*V plus
                    // vapor mass alpha*rhog*V. Example: alpha=0.8, rhof=1200, rhog=30, V=1e-6
                    // gives 0.00024 + 0.000024 = 2.64e-4 kg.
                    xvoid = mCorrelations.GetVoidFraction(voidInp);
                    double v = (1 - xvoid) * voidInp.LiquidDensity * mSegmentVolume;
                    double vg = xvoid * voidInp.VaporDensity * mSegmentVolume;
                    charge = v + vg;
                }
            }
            else // segment has subdivisions
            {
                voidInp.TubeID = SegmentData.TubePortHydraulicDiameter;
                voidInp.MassFlowRate = Math.Abs(MassflowRate); double v, v_g, v_vap;
                // Subdivided segment with a single-phase inlet: region 1 is at inlet density,
                // region 2 is two-phase and region 3 is the optional single-phase outlet region.
                if (qIn >= 1 || qIn <= 0)
                {
                    charge = mrhoIn * mLength1 * mCrossA;
                    if (qIn >= 1)
                    {
                        // The two-phase region is characterised by a single representative
                        // quality, 0.99 after a vapor inlet or 0.01 after a liquid inlet, instead
                        // of an average over the region.
                        voidInp.Quality = 0.99;
                    }
                    else
                    {
                        voidInp.Quality = HeatLoadMin;
                    }
                    voidInp.LiquidDensity = mBriterioProps.rhofP(mPRef1, mRefrigerant);
                    voidInp.VaporDensity = mBriterioProps.rhogP(mPRef1, mRefrigerant);
                    voidInp.LiquidViscosity = mBriterioProps.mufP(mPRef1, mRefrigerant);
                    voidInp.VaporViscosity = mBriterioProps.mugP(mPRef1, mRefrigerant);
                    voidInp.SurfaceTension = mBriterioProps.SigmaTrho(mTRef1, voidInp.LiquidDensity, mRefrigerant);
                    xvoid = mCorrelations.GetVoidFraction(voidInp);
                    v = (1 - xvoid) * voidInp.LiquidDensity * mLength2 * mCrossA;
                    v_g = xvoid * voidInp.VaporDensity * mLength2 * mCrossA;
                    charge = charge + v + v_g;

                    // mLength3 is non-zero only when SubdivideSegmentPhase1 found the fluid
                    // leaving the two-phase dome again.
                    if (mLength3 > 0)
                    {
                        v_vap = mBriterioProps.rhoPh(mPRef2, mhRef2, mRefrigerant);
                        charge += v_vap * mLength3 * mCrossA;
                    }
                }
                else // 2 phase section
                {
                    // Subdivided segment with a two-phase inlet: region 1 is two-phase at inlet
                    // quality and region 2 is single phase at state 1.
                    voidInp.Quality = qIn;
                    mBriterioProps.TransfP(PIn, ref p, ref rhof, ref muf, ref sigma, mRefrigerant);
                    voidInp.LiquidDensity = rhof;
                    voidInp.LiquidViscosity = muf;
                    mBriterioProps.TransgP(PIn, ref xout, ref rhog, ref mug, ref sigma, mRefrigerant);
                    voidInp.VaporDensity = rhog;
                    voidInp.VaporViscosity = mug;
                    voidInp.SurfaceTension = mBriterioProps.SigmaTrho(TIn, voidInp.LiquidDensity, mRefrigerant);
                    xvoid = mCorrelations.GetVoidFraction(voidInp);
                    v = (1 - xvoid) * voidInp.LiquidDensity * mLength1 * mCrossA;
                    v_g = xvoid * voidInp.VaporDensity * mLength1 * mCrossA;
                    charge = v + v_g;
                    // pPa holds a density here, not a pressure.
                    pPa = mBriterioProps.rhoPh(mPRef1, mhRef1, mRefrigerant);
                    charge = charge + pPa * mLength2 * mCrossA;
                }
            }
            return (charge);
        }

        /// <summary>
        /// Formats an error to include the segment number and tube index
        /// </summary>
        /// <param name="message">Error Message</param>
        /// <returns></returns>
        protected string FormatErrorMessage(string message)
        {
            // Produces "Error : Tube - 3 , Segment - 7" followed by the message on the next line.
            StringBuilder sb = new StringBuilder();
            sb.Append("Error : Tube - " + TubeIndex.ToString() + " , Segment - " + Index.ToString());
            sb.Append(Environment.NewLine);
            sb.Append(message);
            return (sb.ToString());
        }

        /// <summary>
        /// \brief Outlet Properties when a segment is undergoing single-phase (1ph) heat transfer
        /// \param[in] inNTU1ph Array of inputs needed for HOut1ph calculation
        /// \n Element 0: Fraction of segment under consideration (e.g. For full segment, element 0 = 1
        /// \n Element 1: Air dry bulb temperature into segment (in Kelvin)
        /// \n Element 2: Refrigerant temperature into segment (in Kelvin)
        /// \n Element 3: Refrigerant enthalpy into segment (in J/kg)
        /// \param[out] outNTU1ph Array of outputs calculated by HOut1ph calculation
        /// \n Element 0: Total Heat Load (in Watts)
        /// \n Element 1: Air dry bulb temperature out of segment (in Kelvin)
        /// \n Element 2: Refrigerant temperature out of segment (in Kelvin)
        /// \n Element 3: Refrigerant enthalpy out of segment (in J/kg)
        /// \return None
        /// </summary>
        public void HOut_1ph(double[] inNTU1ph, double[] outNTU1ph)
        {
            double CpAirqout, CpRefqout, CqCmin, CqCmax, Cr, NTU1, emax, temp_horn, tDbOut, tRefOut, heatLoad, hRefOut;
            // Inner-side U is built from mU_ph, which the caller must set for the current phase
            // before calling.
            double UAqout = GetOverallInnerU(mU_ph, mMaterialThermalR, mContactR, mFoulingR);
            
            double FrSeg = inNTU1ph[0];
            double damptqout = inNTU1ph[1];
            double roqout = inNTU1ph[2];
            double horqout = inNTU1ph[3];
            // Capacity rates in W/K. Only the fraction FrSeg of the air stream meets this part of
            // the segment.
            CpRefqout = (MassflowRate * mCpRef);
            CpAirqout = (FrSeg * MassflowRateAir * mCpAir);
            CqCmax = Math.Max(CpRefqout, CpAirqout);
            CqCmin = Math.Min(CpRefqout, CpAirqout);
            // Cr is the capacity ratio in (0,1]. Equal capacities take the first branch because
            // CqCmax then equals CpRefqout.
            Cr = CqCmin / CqCmax;
            NTU1 = FrSeg * UAqout * mSegmentAi / (CqCmin);
            double effectiveness;
            // Refrigerant is the larger capacity here, so the effectiveness is formed on the air
            // side first and then converted through Cr.
            if (CqCmax == CpRefqout)
            {
                effectiveness = 1 - Math.Exp(-NTU1);
                emax = ((1 - (Math.Exp(-Cr * effectiveness))) / Cr);
            }
            else
            {
                effectiveness = 1 - Math.Exp(-NTU1 * Cr);
                emax = 1 - Math.Exp(-effectiveness / Cr);
            }
            // The stream with the smaller capacity takes the emax-scaled temperature change. The
            // other stream is closed by the energy balance.
            if (CpAirqout < CpRefqout)
            {
                tDbOut = damptqout - emax * (damptqout - roqout);
                temp_horn = CpAirqout * (damptqout - tDbOut) / CpRefqout;
                tRefOut = temp_horn + roqout;
            }
            else
            {
                tRefOut = (roqout + emax * (damptqout - roqout));
                tDbOut = (damptqout - CpRefqout * (tRefOut - roqout) / CpAirqout);
            }
            // Positive when the refrigerant warms, because the sign follows the refrigerant
            // temperature rise. Example: m=0.01 kg/s, cp=1500, rise 4 K gives 60 W.
            heatLoad = -(MassflowRate * mCpRef * (roqout - tRefOut));
            hRefOut = horqout + heatLoad / MassflowRate;

            // A non-positive outlet enthalpy is rejected only for fluids whose property reference
            // keeps enthalpy positive. Air, glycols and user fluids skip the check.
            if( mRefrigerant != Refrigerant.DryAir 
                && !BRITERIOProps.IsGlycol(mRefrigerant) 
                && !BRITERIOProps.IsUserRefrigerant(mRefrigerant) 
                && hRefOut <= 0)
            {
                System.ApplicationException lError = new ApplicationException(
                                                        FormatErrorMessage("Error in HOut_1ph"));
                throw lError;
            }

            outNTU1ph[0] = (heatLoad);
            outNTU1ph[1] = tDbOut;
            outNTU1ph[2] = tRefOut;
            outNTU1ph[3] = hRefOut;
        }

        /// <summary>
        /// \brief Outlet Properties when a segment is undergoing two-phase (2ph) heat transfer
        /// \param[in] inNTU2ph Array of inputs needed for HOut1ph calculation
        /// \n Element 0: Fraction of segment under consideration (e.g. For full segment, element 0 = 1
        /// \n Element 1: Air dry bulb temperature into segment (in Kelvin)
        /// \n Element 2: Refrigerant temperature into segment (in Kelvin)
        /// \n Element 3: Refrigerant enthalpy into segment (in J/kg)
        /// \n Element 4: Initial first heat load guess (in W/m2)
        /// \param[out] outNTU2ph Array of outputs calculated by HOut1ph calculation
        /// \n Element 0: Total Heat Load (in Watts)
        /// \n Element 1: Air dry bulb temperature out of segment (in Kelvin)
        /// \n Element 3: Refrigerant enthalpy out of segment (in J/kg)
        /// \return None
        /// <para>65/10/2009 : Make sure that the h/t is positive before exiting the loop</para>
        /// <para>05/01/2009 : Changed the iteration from NTU to actual heat load</para>
        /// </summary>
        public void HOut_2ph(double[] inNTU2ph, double[] outNTU2ph)
        {
            double capAir, cMin, ntu, segFraction, tRefIn, tAirIn, hRefIn, hRefOutLocal, effectiveness, tAirOut;
            double heatchange = 0;
            segFraction = inNTU2ph[0];
            tAirIn = inNTU2ph[1];
            tRefIn = inNTU2ph[2];
            hRefIn = inNTU2ph[3];
            // The initial flux guess in W/m2 is converted to watts over the active fraction of the
            // inner area.
            heatchange = inNTU2ph[4] * segFraction * mSegmentAi;
            double htest, T2phIter;
            T2phIter = 0;
            // The two-phase HTC depends on heat flux, and the flux depends on the HTC. The loop
            // iterates until the heat load changes by at most 1 percent between passes.
            do
            {
                htest = heatchange;
                T2phIter += 1;
                mRefHTCInputs.HeatFlux = (Math.Abs(htest) / (segFraction * mSegmentAi));
                mU_ph = mCorrelations.GetRTPHTC(mRefHTCInputs);
                double U2 = GetOverallInnerU(mU_ph, mMaterialThermalR, mContactR, mFoulingR);
                capAir = segFraction * MassflowRateAir * mCpAir;
                // During phase change the refrigerant capacity is treated as unbounded, so air is
                // always Cmin and effectiveness is 1-exp(-NTU).
                cMin = (capAir);
                ntu = segFraction * U2 * mSegmentAi / cMin;
                effectiveness = 1 - Math.Exp(-ntu);
                tAirOut = tAirIn - effectiveness * (tAirIn - tRefIn);
                heatchange = segFraction * MassflowRateAir * mCpAir * (tAirIn - tAirOut);
                // Keeps the relative-change divisor in the loop test non-zero.
                if (heatchange == 0) { heatchange = HeatLoadMin; } //0.01 is arbit percentage
            } while (Math.Abs(heatchange - htest)/Math.Abs(heatchange) > HeatLoadMin && T2phIter <= 100);

            if (T2phIter > HTC2phIterMax)
            {
                System.ApplicationException lError = new ApplicationException(FormatErrorMessage("Two phase heat transfer iteration exceeded in segment"));
                throw lError;
            }

            // Outlet element 2 is never written, so callers reading it get whatever the array held
            // before.
            hRefOutLocal = hRefIn + heatchange / MassflowRate;

            if(mRefrigerant != (Refrigerant.DryAir)
                && hRefOutLocal <= 0)
            {
                System.ApplicationException lError = new ApplicationException(FormatErrorMessage("Negative thermophysical properties in HOut2Ph"));
                throw lError;
            }
      
            outNTU2ph[0] = (heatchange);
            outNTU2ph[1] = tAirOut;
            outNTU2ph[3] = hRefOutLocal;
        }


        /// <summary>
        /// Calculate Overall Heat Transfer Coefficient
        /// </summary>
        /// <param name="lU_ph">Inside heat HTC in W/m2-K</param>
        /// <param name="materialR">Resistance of the Molecular Heat Transfer in K/W</param>
        /// <param name="contactR">Resistance of Figure to Fin Contact in K/W</param>
        /// <param name="foulingR">Resistance of Foulnig in K/W</param>
        /// <param name="htcAir">Air side heat transfer coefficient in W/m2-K</param>
        /// <param name="finEffec">Fin efficiency</param>
        /// <param name="finRatio">Fin ratio</param>
        /// <returns>HTC - Overall Heat Transfer Coefficient in W/(m2-K)</returns>
        protected double GetOverallHTC(double lU_ph, double materialR, double contactR, double foulingR, double htcAir, double finEffec, double finRatio)
        {
            double U = 0;
            // Inner, wall, contact and fouling resistances plus the fin-weighted air resistance,
            // in series. Example: lU_ph=1000, htcAir=50, finEffec=0.8, finRatio=10, others 0 gives
            // 1/(0.001+0.0025) = 285.7.
            U = 1.0 / (1 / lU_ph + materialR + contactR + foulingR + (1 / (htcAir * finEffec * finRatio)));
            return U;
        }


        /// <summary>
        /// \brief Wall Temperature Guess Resolver
        /// \version 1.0 First implementation
        /// <para>Overall heat load residual function - receives wall temperature guess. WallTemp = Wall Temp Guess (in K).</para>
        /// <para>hairout = Air enthalpy out of segment (J/kgdry_air),</para>
        /// <para> pout = Pressure of air out of segment (Pa),</para>
        /// <para> cres = (1/U32 + 1/(htc_air * sfa)*(rfa)),</para>
        /// <para> tmanout = Fluid temp out of segment (K),</para>
        /// <para> tairout = Air temp out of segment (K),</para>
        /// <para> hfluidout = Fluid enthalpy out of segment (J/kgfluid),</para>
        /// <para>tws = Wet surface temp in K,</para>
        /// <para>xws = Wet surface humidity ratio,</para>
        /// <para>tin = Wall temperature in K,</para>
        /// <para>totalheat = inner heat transfer coefficient, hf * A_inside (W/K).</para>
        /// </summary>
        /// <param name="Twguess">Wall temperature guess (K)</param>
        /// <param name="hairin2">Air enthalpy out of segment (J/kgdry_air</param>
        /// <param name="hin2">Air enthalpy in to firsrt segement in tube (J/kgdry_air</param>
        /// <param name="Tin2">Refrigerant Temp in segment (K)</param>
        /// <param name="Pout2">Segment outlet pressure in (Pa)</param>
        /// <param name="MFR_air2">Actual Air MassFlow Rate  (kg_air/sec: kg/s)</param>
        /// <param name="rMassFlowRate2">Actual Refrigerant MassFlow Rate (kg/s)</param>
        /// <param name="NH3massfrac2">Ammonia mass fraction of refrigerant - only used in ammonia/brine refrigerant</param>
        /// <param name="C1_2">1/U32 + 1/(htc_air * sfa)*(rfa)</param>
        /// <param name="OutWallR2">Overall Outside Resistance: (1 / U_AO = 1/U32 + 1/(htc_air * sfa * finRatio) + 1/htc_air) + Material R</param>
        /// <returns>Resoler Value of Residual</returns>
        protected double Twres(double Twguess, double hairin2, double hin2, double Tin2, double Pout2,
                            double MFR_air2, double rMassFlowRate2, double NH3massfrac2, double C1_2, double OutWallR2)
        {
            double[] airin2 = new double[3];
            double[] preoutout_1ph = new double[15];
            double[] ss = new double[3];
            double tairdb, qair, hairout2, TBulk;
            double Twres_err = 0.0;
            try
            {
                //*********** calculations for qair **************
                ss[2] = 100.0;
                ss[1] = 101.325;
                ss[0] = Twguess - 273.15;  /*changed to degreesC */
                double ttt = mAirProperties.W_TPRH(ss[0], ss[1], ss[2], MELTEREN.Units.UnitSystem.SIK);
                double hhh = mAirProperties.h_TW(ss[0], ttt, MELTEREN.Units.UnitSystem.SIK);
                tairdb = hhh * 1000;
                // Trapezoidal balance against a surface at the saturated-air enthalpy. Example:
                // C1_2=0.2, hairin2=50000, saturated enthalpy 30000 gives
                // (0.9*50000+0.2*30000)/1.1 = 46364 J/kg.
                hairout2 = ((1 - 0.5 * C1_2) * hairin2 + C1_2 * tairdb) / (1 + 0.5 * C1_2);
                qair = MFR_air2 * (hairin2 - hairout2);
                //*********** calculations for qevap **************
                double hout_inres = qair / rMassFlowRate2 + hin2;
                if (mRefrigerant == Refrigerant.NH3H2O)
                {
                    airin2[0] = hout_inres / 1000;
                    airin2[1] = Pout2 / 100000.0;
                    airin2[2] = NH3massfrac2;
                    TBulk = preoutout_1ph[CEEEAWMIX.BulkT];
                }
                else // Not ammonia-water
                {
                    TBulk = mBriterioProps.TPh(POut, hout_inres, mRefrigerant);
                }

                //*********** calcuttion for Twres_err **************
                double Qout_wall = OutWallR2 * qair + 0.5 * (Tin2 + TBulk);
                Twres_err = Math.Abs(Qout_wall - Twguess);
            }
            catch (Exception)
            {
                throw new ApplicationException(FormatErrorMessage("Unexpected error in Twres"));
            }
            return Twres_err;
        }


        /// <summary>
        /// Subdivides the segment into three sections and resolves quality - phase 1
        /// </summary>
        /// <param name="inputNTU">NTU calculation input array</param>
        protected void SubdivideSegmentPhase1(double[] inputNTU)
        {
            int gmsatid = 0;
            double q11dmat, h1, h2;
            double pr1min = 0;
            double q11outdmat = 0;
            double q12outdmat = 0;
            double q13outdmat = 0;
            double h1outmine = 0;
            double h2outmine = 0;
            double h3outmine = 0;
            double tOut = 0;
            double[] goldnew = new double[10];
            double[] goldcall = new double[10];
            double[] goldpass = new double[10];
            double qTmp = 0, rhoTmp = 0, muTmp = 0, kTmp = 0;

           // Glycols and user fluids have no saturation dome here, so no subdivision is done.
           if(BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant))
           {
                return;
           }

            // Oldcode : It is air for which subdivided segment model is not required
            if(mRefrigerant != (Refrigerant.DryAir) && PIn < mPCrit)
            {
                qOut = mBriterioProps.xPh(POut, hOut, mRefrigerant);
                // Inlet is single phase and the outlet quality crossed into the dome. The 0.99 and
                // 0.01 limits keep tiny excursions from triggering a split.
                if ((qIn >= 1 && qOut < 0.99) || (qIn <= 0 && qOut > HeatLoadMin)) // Value used in original code
                {
                    mLength1 = mLength2 = mLength3 = 0;	//set the 2-phase regions equal to zero for all cases
                    inputNTU[1] = TAirIn;
                    inputNTU[2] = TIn;
                    inputNTU[3] = hIn;
                    if (qIn >= 1)
                    {
                        // GoldSat code meanings: goldcall[0] selects the DP correlation,
                        // goldcall[2] selects the saturated-liquid or saturated-vapor target
                        // enthalpy, goldcall[3] selects HOut_1ph or HOut_2ph, and goldcall[4] is
                        // the searchable fraction.
                        goldcall[0] = 3;    //gold1-2-3 = 1ph 2ph vapor
                        goldcall[2] = 2;		       // phase of flash 1 = ph	2=!ph
                    }
                    else
                    {
                        goldcall[0] = 1; goldcall[2] = 1;
                    }
                    goldcall[1] = PIn;
                    goldcall[3] = 1;
                    goldcall[4] = 1;
                    GoldSat(inputNTU, goldpass, goldcall, goldnew);
                    // GoldSat returns the fraction where the single-phase enthalpy reaches
                    // saturation. Region 1 ends there at state (mPRef1, mTRef1, mhRef1).
                    q11outdmat = goldpass[0]; mLength1 = goldnew[0] * Length;
                    q12outdmat = goldpass[1];
                    mTRef1 = goldpass[2];
                    mhRef1 = goldpass[3]; mPRef1 = goldnew[1];
                    // Liquid cp is taken 9.99 K below the saturation temperature, so the property
                    // call stays on the liquid side.
                    pr1min = mTRef1 - 9.99;
                    mRefHTCInputs.LiquidSpecificHeat = mBriterioProps.CpPT(mPRef1, pr1min, mRefrigerant);

                    mRefHTCInputs.SpecificHeat = mRefHTCInputs.LiquidSpecificHeat;
                    mBriterioProps.TransfP(mPRef1, ref qTmp, ref rhoTmp, ref muTmp, ref kTmp, mRefrigerant);
                    mRefHTCInputs.LiquidConductivity = (kTmp);
                    mRefHTCInputs.LiquidDensity = (rhoTmp);
                    mRefHTCInputs.LiquidViscosity = (muTmp);
                    mRefHTCInputs.ThermalConductivity = mRefHTCInputs.LiquidConductivity;
                    mRefHTCInputs.Viscosity = mRefHTCInputs.LiquidViscosity;
                    mRefHTCInputs.Density = mRefHTCInputs.LiquidDensity;
                    // The factor 1.5 on Dittus-Boelter is applied only for this first estimate of
                    // the two-phase heat load.
                    mU_ph = 1.5 * RLHTCCorrelations.DittusBoelter(mRefHTCInputs);
                    double UAqout = GetOverallHTC(mU_ph, mMaterialThermalR, mContactR, mFoulingR, mAHTC, mFinEfficiency, mFinRatio);
                    h2 = MassflowRateAir * mCpAir / (UAqout * mSegmentAi);
                    // Closed-form trapezoidal solution with the refrigerant held at mTRef1, from
                    // h2 = m*cp/(U*A). Example: h2=2, TAirIn=300, mTRef1=280 gives
                    // (1.5*300+280)/2.5 = 292 K.
                    tOut = ((h2 - 0.5) * TAirIn + mTRef1) / (0.5 + h2);
                    HeatLoad = MassflowRateAir * mCpAir * (TAirIn - tOut);

                    mRefHTCInputs.Quality = 0.99;
                    mBriterioProps.TransgP(mPRef1, ref qTmp, ref rhoTmp, ref muTmp, ref kTmp, mRefrigerant);
                    mRefHTCInputs.VaporDensity = (rhoTmp);
                    mRefHTCInputs.VaporViscosity = (muTmp);
                    mRefHTCInputs.SurfaceTension = mBriterioProps.SigmaTrho(TIn, mRefHTCInputs.LiquidDensity, mRefrigerant);
                    mRefHTCInputs.LatentHeat = mBriterioProps.hPx(mPRef1, 1, mRefrigerant) - mBriterioProps.hPx(mPRef1, 0, mRefrigerant);
                    inputNTU[0] = (Length - mLength1) / Length;
                    inputNTU[1] = TAirIn;
                    inputNTU[2] = mTRef1;
                    inputNTU[3] = mhRef1;
                    // That load, converted to a flux, seeds the HTC iteration in HOut_2ph.
                    inputNTU[4] = (Math.Abs(HeatLoad) / mSegmentAi);
                    HOut_2ph(inputNTU, goldcall);

                    q13outdmat = goldcall[0]; pr1min = goldcall[1]; h3outmine = goldcall[3];
                    mRefHTCInputs.SegmentLength = Length - mLength1;
                    q11dmat = mCorrelations.GetRTPDP(mRefHTCInputs);
                    mLength2 = Length - mLength1;
                    POut = mPRef1 - q11dmat;
                    hOut = h3outmine;
                    // Outlet air temperature is the length-weighted mean of the regions' air
                    // outlet temperatures.
                    TAirOut = q12outdmat * mLength1 / Length + pr1min * mLength2 / Length;
                    HeatLoad = q11outdmat + q13outdmat;
                    h1 = mBriterioProps.hPx(POut, 0, mRefrigerant); h2 = mBriterioProps.hPx(POut, 1, mRefrigerant);
                    // The outlet after the two-phase region is checked against the saturation
                    // enthalpies at the new POut. If it lies outside them, a third, single-phase
                    // region exists.
                    if (hOut < h1) { gmsatid = 1; }
                    else if (hOut > h2) { gmsatid = 2; }
                    if (gmsatid == 1 || gmsatid == 2)
                    {
                        goldcall[0] = 2; goldcall[1] = mPRef1;
                        if (gmsatid == 1) { goldcall[2] = 1; }
                        else { goldcall[2] = 2; }
                        goldcall[3] = 2;
                        // The second search is limited to the length left after region 1.
                        goldcall[4] = (Length - mLength1) / Length;
                        GoldSat(inputNTU, goldpass, goldcall, goldnew);
                        mLength2 = goldnew[0] * Length;
                        q13outdmat = goldpass[0];
                        pr1min = goldpass[1];
                        mhRef2 = goldpass[3];
                        mPRef2 = goldnew[1];
                        mTRef2 = mBriterioProps.TPh(mPRef2, mhRef2, mRefrigerant);
                        mLength3 = Length - mLength1 - mLength2;
                        inputNTU[0] = mLength3 / Length;
                        inputNTU[1] = TAirIn;
                        inputNTU[2] = mTRef2;
                        inputNTU[3] = mhRef2;

                        if (gmsatid == 1)
                        {
                            // We need to know the conductivity, etc. at a slightly higher temperature to calculate things
                            mBriterioProps.TransPT(mPRef2, mTRef2 - 1.99, ref rhoTmp, ref muTmp, ref kTmp, mRefrigerant);
                            double cpr = mBriterioProps.CpPT(mPRef2, mTRef2 - 1.99, mRefrigerant);
                            mCpRef = cpr;

                            mRefHTCInputs.ThermalConductivity = ( kTmp);
                            mRefHTCInputs.Viscosity = ( muTmp);
                            mRefHTCInputs.Density = ( rhoTmp);
                            mRefHTCInputs.SpecificHeat = ( mCpRef);
                            mU_ph = mCorrelations.GetRLHTC(mRefHTCInputs);
                        }
                        else
                        {
                            mBriterioProps.TransPT(mPRef2, mTRef2 + 1.99, ref rhoTmp, ref muTmp, ref kTmp, mRefrigerant);
                                double cpr = mBriterioProps.CpPT(mPRef2, mTRef2 + 1.99, mRefrigerant);
                                mCpRef = cpr;
                                mRefHTCInputs.ThermalConductivity = ( kTmp);
                                mRefHTCInputs.Viscosity = ( muTmp);
                                mRefHTCInputs.Density = ( rhoTmp);
                                mRefHTCInputs.SpecificHeat = ( mCpRef);
                                mU_ph = mCorrelations.GetRVHTC(mRefHTCInputs);
                        }

                        HOut_1ph(inputNTU, goldpass);
                        h1outmine = goldpass[0]; h2outmine = goldpass[1];
                        TOut = goldpass[2];
                        hOut = goldpass[3];

                        // The heat load is recomputed from the overall enthalpy change rather than
                        // by summing the regions.
                        HeatLoad = MassflowRate * (hOut - hIn);

                        TAirOut = q12outdmat * mLength1 / Length + pr1min * mLength2 / Length + h2outmine * mLength3 / Length;
                        mRefHTCInputs.SegmentLength = mLength3;
                        if (gmsatid == 1)
                        {
                            q11dmat = mCorrelations.GetRLDP(mRefHTCInputs);
                        }
                        else
                        {
                            q11dmat = mCorrelations.GetRVDP(mRefHTCInputs);
                        }
                        POut = mPRef2 - q11dmat;
                    }
                    SegmentHasPhaseChange = mSegmentHasPhaseChange = true;
                    // Region order follows flow direction. A vapor inlet gives vapor, two-phase,
                    // liquid, and a liquid inlet gives the reverse.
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
        ///  Subdivides the segment into two sections at the point where refrigerant exits the two-phase region; fluid will be completely vapor or liquid coming out.
        /// </summary>
        /// <param name="inputNTU">NTU calculation input array</param>
        protected void SubdivideSegmentPhase2(double[] inputNTU)
        {
            int gmsatid = 0;
            double q11dmat;
            double hmin = 0.0;
            double hmax = 0.0;
            double pr1min = 0.0;
            double hOut1 = 0.0;
            double hOut2 = 0.0;
            double h1outmine = 0.0;
            double CpOut = 0.0;
            double[] goldnew = new double[10];
            double[] goldcall = new double[10];
            double[] goldpass = new double[10];

           if(BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant))
           {
                return;
           }

            if (mRefrigerant != Refrigerant.DryAir && PIn < mPCrit )
            {
                hmin = mBriterioProps.hPx(POut, 0, mRefrigerant);
                hmax = mBriterioProps.hPx(POut, 1, mRefrigerant);
                // Inlet is two-phase and the outlet has left the dome. gmsatid 1 means subcooled
                // liquid and 2 means superheated vapor.
                if (hOut < hmin) { gmsatid = 1; }
                else if (hOut > hmax) { gmsatid = 2; }
                if (gmsatid == 1 || gmsatid == 2)
                {
                    goldcall[0] = 2; goldcall[1] = PIn;
                    if (gmsatid == 1) { goldcall[2] = 1; }
                    else { goldcall[2] = 2; }
                    goldcall[3] = 2;
                    goldcall[4] = 1;
                    GoldSat(inputNTU, goldpass, goldcall, goldnew);
                    mLength1 = goldnew[0] * Length;
                    h1outmine = goldpass[0];
                    pr1min = goldpass[1];
                    mhRef1 = goldpass[3];
                    mPRef1 = goldnew[1];
                    mTRef1 = mBriterioProps.TPh(mPRef1, mhRef1, mRefrigerant);
                    inputNTU[0] = (Length - mLength1) / Length;
                    inputNTU[1] = TAirIn;
                    inputNTU[2] = mTRef1;
                    inputNTU[3] = mhRef1;

                    if (gmsatid == 1)
                    {
						// We need to know the conductivity, etc. at a slightly higher temperature to calculate things
	                    mBriterioProps.TransPT(mPRef1, mTRef1 - 1.99, ref hmin, ref hmax, ref CpOut, mRefrigerant);
	                    double tCpOut = mBriterioProps.CpPT(mPRef1, mTRef1, mRefrigerant);
	                    mCpRef = tCpOut;
                        mRefHTCInputs.ThermalConductivity = CpOut;
                        mRefHTCInputs.Viscosity =  hmax;
                        mRefHTCInputs.Density = hmin;
                        mRefHTCInputs.SpecificHeat = mCpRef;
                        mU_ph = mCorrelations.GetRLHTC(mRefHTCInputs);
                    }
                    else
                    {
                        mBriterioProps.TransPT(mPRef1, mTRef1 + 1.99, ref hmin, ref hmax, ref CpOut, mRefrigerant);
	                     double tCpOut = mBriterioProps.CpPT(mPRef1, mTRef1 + 1.99, mRefrigerant);
	                     mCpRef = tCpOut;
	                     mRefHTCInputs.ThermalConductivity = CpOut;
                        mRefHTCInputs.Viscosity =  hmax;
                        mRefHTCInputs.Density = hmin;
                        mRefHTCInputs.SpecificHeat = mCpRef;
                        mU_ph = mCorrelations.GetRVHTC(mRefHTCInputs);
                    }
                    HOut_1ph(inputNTU, goldpass);
                    mLength2 = (Length - mLength1);
                    hOut1 = goldpass[0];
                    hOut2 = goldpass[1];
                    TOut = goldpass[2];
                    HeatLoad = h1outmine + hOut1;
                    hOut = goldpass[3];
					
                    mRefHTCInputs.SegmentLength = mLength2;

                    if (gmsatid == 1){ q11dmat = mCorrelations.GetRLDP(mRefHTCInputs); }
                    else { q11dmat = mCorrelations.GetRVDP(mRefHTCInputs); }

                    POut = mPRef1 - q11dmat;
                    // Air outlet temperature is the length-weighted mean of the two regions.
                    TAirOut = pr1min * mLength1 / Length + hOut2 * mLength2 / Length;
                    SegmentHasPhaseChange = mSegmentHasPhaseChange = true;

                    if (gmsatid == 1)
                    {
                        // A two-phase inlet means region 1 is the two-phase part and region 2 is
                        // the single-phase remainder.
                        mSegLength2Phase = mLength1;
                        mSegLengthLiquid = mLength2;
                        mSegLengthVapor = 0.0;
                        
                    }
                    else if (gmsatid == 2)
                    {
                        mSegLength2Phase = mLength1;
                        mSegLengthVapor = mLength2;
                        mSegLengthLiquid = 0.0;
                    }
                }
            }
        }

        /// <summary>
        /// \brief New Golden Section Approach to find unknown 'dryout quality' location in segment
        /// \param[in] inNTU Array of inputs needed for conditionally invoked HOut_1ph/HOut_2ph calculations
        /// \n Element 0: NTU for the segment (dimensionless)
        /// \n Element 1: Air dry bulb temperature into segment (in Kelvin)
        /// \n Element 2: Air humidity ratio into segment (in kgh2o/kgair)
        /// \n Element 3: Refrigerant enthalpy into segment (in J/kg)
        /// \param[in] inGold Array of inputs needed for funtional evaluation and bracket selection
        /// \n Element 0: Sets linear thermophysical properties calculation
        /// \n 1 - Single phase liquid; 2 - Two phase; 3 - Single phase vapor
        /// \n Element 1: Inlet refrigerant pressure into segment (Pa, N/m^2)
        /// \n Element 2: Pass in the prop "q" routine call phase constant '2' 
        /// \n if you're doing PH flash and then looking for q (e.g. hfg)
        /// \n Element 3: Invoke HOut_1ph(0) or HOut_2ph(1)
        /// \n Element 4: Fraction of segment under consideration (e.g. For full segment, element 0 = 1)
        /// \param[ut] outNTU Array of outputs calculated by calls to HOut1ph or HOut2ph
        /// \n Element 0: Total Heat Load (in Watts)
        /// \n Element 1: Air dry bulb temperature out of segment (in Kelvin)
        /// \n Element 2: Refrigerant temperature out of segment (in Kelvin)
        /// \n Element 3: Refrigerant enthalpy out of segment (in J/kg)
        /// \param[out] outGold Array of two final estimates from Golden Section approach
        /// \n Element 0: Segment length (as a fraction of total segment length - performed because of different solvers)
        /// \n Element 1: Pressure drop across segment (in Pascals)
        /// \return None
        /// </summary>
        protected void GoldSat(double[] inNTU, double[] outNTU, double[] inGold, double[] outGold)
        {
            long gmsatiter;
            double gm4dpr, hmin, hmax, p, rinter, rinter2, golden_ratio, min_err, crit_pt;
            double p_tmansout = 0, tmanout_pr = 0, hout_pr = 0;
            // 2 - phi is about 0.381966. Interior points sit at 38.2 percent and 61.8 percent of
            // the bracket.
            golden_ratio = 2 - ((1 + Math.Sqrt(5)) / 2);

            min_err = 0.000;
            crit_pt = inGold[4] * 1.0;
            // With crit_pt = 1 the first trial fractions are 0.382 and 0.618 of the segment.
            rinter = min_err + (golden_ratio) * (crit_pt - min_err);
            // inNTU and outNTU are overwritten by every trial evaluation. On return they hold the
            // last trial, not the final midpoint.
            inNTU[0] = rinter;

            // Make a copy of input properties to estimate HTC
            RefrigerantHTCDPInputs tempHTCInputs = (RefrigerantHTCDPInputs)mRefHTCInputs.Clone();
            tempHTCInputs.SegmentLength = rinter * Length;

            if (inGold[3] == 1) { HOut_1ph(inNTU, outNTU); }
            else if (inGold[3] == 2) { HOut_2ph(inNTU, outNTU); }

            if (inGold[0] == 1) { p_tmansout = mCorrelations.GetRLDP(tempHTCInputs); }
            else if (inGold[0] == 2) { p_tmansout = mCorrelations.GetRTPDP(tempHTCInputs); }
            else if (inGold[0] == 3) { p_tmansout = mCorrelations.GetRVDP(tempHTCInputs); }

            tmanout_pr = inGold[1] - p_tmansout;
            if (inGold[2] == 1) { hout_pr = mBriterioProps.hPx(tmanout_pr, 0, mRefrigerant); }
            else if (inGold[2] == 2) { hout_pr = mBriterioProps.hPx(tmanout_pr, 1, mRefrigerant); }
            // The residual is the distance in J/kg between the computed outlet enthalpy and the
            // saturation enthalpy at the pressure after the trial length's drop.
            hmin = Math.Abs(outNTU[3] - hout_pr);

            rinter2 = min_err + (1 - golden_ratio) * (crit_pt - min_err);
            inNTU[0] = rinter2;
            tempHTCInputs.SegmentLength = rinter2 * Length;
            if (inGold[3] == 1){HOut_1ph(inNTU, outNTU);}
            else if (inGold[3] == 2){HOut_2ph(inNTU, outNTU);}
            if (inGold[0] == 1){p_tmansout = mCorrelations.GetRLDP(tempHTCInputs);}
            else if (inGold[0] == 2){p_tmansout = mCorrelations.GetRTPDP(tempHTCInputs);}
            else if (inGold[0] == 3){p_tmansout = mCorrelations.GetRVDP(tempHTCInputs);}
            tmanout_pr = inGold[1] - p_tmansout;
            if (inGold[2] == 1){hout_pr = mBriterioProps.hPx(tmanout_pr, 0, mRefrigerant);}
            else if (inGold[2] == 2) { hout_pr = mBriterioProps.hPx(tmanout_pr, 1, mRefrigerant); }



            hmax = Math.Abs(outNTU[3] - hout_pr);
            gmsatiter = 0;
            do
            {
                gmsatiter += 1;
                //do the golden section search
                if (hmin >= hmax)
                {
                    gm4dpr = rinter + (1 - golden_ratio) * (crit_pt - rinter);
                    min_err = rinter;
                    rinter = rinter2;
                    hmin = hmax;
                    rinter2 = gm4dpr;
                    inNTU[0] = rinter2;
                    tempHTCInputs.SegmentLength = rinter2 * Length;

                    if (inGold[3] == 1){HOut_1ph(inNTU, outNTU);}
                    else if (inGold[3] == 2){HOut_2ph(inNTU, outNTU);}
                    if (inGold[0] == 1){p_tmansout = mCorrelations.GetRLDP(tempHTCInputs);}
                    else if (inGold[0] == 2){p_tmansout = mCorrelations.GetRTPDP(tempHTCInputs);}
                    else if (inGold[0] == 3){p_tmansout = mCorrelations.GetRVDP(tempHTCInputs);}
                    tmanout_pr = inGold[1] - p_tmansout;
                    if (inGold[2] == 1){hout_pr = mBriterioProps.hPx(tmanout_pr, 0, mRefrigerant);}
                    else if (inGold[2] == 2) { hout_pr = mBriterioProps.hPx(tmanout_pr, 1, mRefrigerant); }


                    hmax = Math.Abs(outNTU[3] - hout_pr);
                }
                else
                {
                    p = min_err + (golden_ratio) * (rinter2 - min_err);
                    crit_pt = rinter2;
                    rinter2 = rinter;
                    hmax = hmin;
                    rinter = p;
                    inNTU[0] = rinter;
                    tempHTCInputs.SegmentLength = rinter * Length;

                    if (inGold[3] == 1){HOut_1ph(inNTU, outNTU);}
                    else if (inGold[3] == 2){HOut_2ph(inNTU, outNTU);}
                    if (inGold[0] == 1){p_tmansout = mCorrelations.GetRLDP(tempHTCInputs);}
                    else if (inGold[0] == 2){p_tmansout = mCorrelations.GetRTPDP(tempHTCInputs);}
                    else if (inGold[0] == 3){p_tmansout = mCorrelations.GetRVDP(tempHTCInputs);}
                    tmanout_pr = inGold[1] - p_tmansout;
                    if (inGold[2] == 1){hout_pr = mBriterioProps.hPx(tmanout_pr, 0, mRefrigerant);}
                    else if (inGold[2] == 2) { hout_pr = mBriterioProps.hPx(tmanout_pr, 1, mRefrigerant); }

                    hmin = Math.Abs(outNTU[3] - hout_pr);
                }
            } while (hmin > 9.99 && hmax > 9.99 && gmsatiter <= 100);

            // Returns the midpoint of the last two trial points and the pressure from the last
            // evaluation, which need not belong to that midpoint.
            outGold[0] = 0.5 * (rinter + rinter2);
            outGold[1] = tmanout_pr;
        }

        /// <summary>
        /// TubeInitMF calculates the estimated mass flow per tube in the absence of direct information
        /// </summary>
        /// <param name="rPin">Pressure at Tube Inlet in Pa</param>
        /// <param name="rPout">Pressure at Tube Oulet in Pa</param>
        /// <param name="rh">Inlet Enthalpy in J/kg</param>
        /// <param name="rNseg">Number of Segments</param>
        /// <returns>Estimated Mass Flux</returns>
        protected double TubeInitMF(double rPin, double rPout, double rh, double rNseg)
        {
            double rho = 0, p4dpr, viscosity, mf;
            double pT = 0, pD = 0, quality = 0;
            double rpud, xInit = 0, xEnd = 0;

            // Only the magnitude is used, so the estimated flow is non-negative whichever end has
            // the higher pressure. Equal pressures give zero.
            p4dpr = Math.Abs(rPin - rPout); //Pascals

            // Note cannot use previous enthalpy because this
            // is also used for initial condtions and sometimes
            // there is no previous enthalpy available
            if (mRefrigerant == Refrigerant.NH3H2O)
            {
                // pT is zero, so quality is zero and the middle viscosity branch (about 62.8e-6
                // Pa-s) is the one taken.
                quality = pT;
                rho = pD;
                if (quality < 0)
                {
                    viscosity = 115.2 * Math.Pow(10, -6);
                }
                else if (quality > 1)
                {
                    viscosity = 10.35 * Math.Pow(10, -6);
                }
                else
                {
                    viscosity = 0.5 * (115.2 * Math.Pow(10, -6) + 10.35 * Math.Pow(10, -6));
                }
            }
            else
            {
                double temp = 0;
                double cp = 0;
                mBriterioProps.PhFlash(rPin, rh, ref temp, ref rho, ref quality, ref cp, ref xInit, ref xEnd, mRefrigerant);
                viscosity = mBriterioProps.muTrho(temp, rho, mRefrigerant);
            }

            // Inverts dp = 0.1575*N*L*rho^0.75*mu^0.25*D^-1.25*u^1.75 for the velocity u. The
            // power 0.5714 is 1/1.75.
            rpud = (Math.Pow(
                            (p4dpr / (0.1575 * rNseg * Length * Math.Pow(rho, 0.75)
                                * Math.Pow(viscosity, 0.25)
                                * Math.Pow(SegmentData.TubePortHydraulicDiameter, -1.25)))
                            , 0.5714285714285714));

            // Mass flow is area times density times velocity, in kg/s.
            mf = mCrossA * rho * rpud;
            
	        return mf;
        }

        /// <summary>
        /// Update segment inlet properties and set local references
        /// </summary>
        /// <param name="inletPhase">Phase</param>
        protected override void UpdateSegmentInletProperties(ref int inletPhase, RefrigerantHTCDPInputs refHTCInputs)
        {
            base.UpdateSegmentInletProperties(ref inletPhase, refHTCInputs);
        }
        #endregion

        /// <summary>
        /// Populates the segment props
        /// </summary>
        /// <param name="htcInputs">Segment HTC and DP Inputs</param>
        protected void PopulateSegmentProperties(RefrigerantHTCDPInputs htcInputs)
        {
            htcInputs.Refrigerant = (int)(mRefrigerant);
            htcInputs.TubeID = mTubeID;
            htcInputs.MassFlowRate = MassflowRate;
            // Heat exchanger type code passed to the correlations.
            htcInputs.HXType = 4;
        }

        /// <summary>
        /// Update segment outlet properties
        /// </summary>
        protected void UpdateOutletProperties()
        {
            double[] ir4dat = new double[5];
            double _h = 0, _qout = 0, _TOut = 0, _rhoOut = 0, _cpOut = 0, _muOut = 0, _condOut = 0;

            if (mRefrigerant != Refrigerant.DryAir)
            {
                // A quality of -1 marks fluids without a two-phase flash.
                if (BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant)) { qOut = -1; }
                else
                {
                    mBriterioProps.PhFlash(POut, hOut, ref _TOut, ref _rhoOut, ref _qout, ref _cpOut, ref _muOut, ref _condOut, mRefrigerant);
                    qOut = _qout;
                    TOut = _TOut;
                    DensityOut = _rhoOut;
                }
            }

            // Humidity ratio is unchanged unless the dehumidification branch below runs.
            HRAirOut = HRAirIn;
            hAirOut = hAirIn - HeatLoad / MassflowRateAir;
            ir4dat[0] = TAirOut - 273.15;         //air temp out (C)
            ir4dat[1] = 101.325;                //Pressure (kPa)
            ir4dat[2] = HRAirOut;      //do not update until the Postiteration
            double rH = mAirProperties.RH_TPW(ir4dat[0], ir4dat[1], ir4dat[2], MELTEREN.Units.UnitSystem.SIK);
            RHAirOut = rH;

            LatentHeatLoad = 0;
            SensibleHeatLoad = HeatLoad;
            Condensate = 0.0;

            // If we are using a mixture (brine) we will need this calculation.
            double R32_o = 1 / mU_ph + mMaterialThermalR + mContactR + mFoulingR;		//resistance over the outside of the tube
            // Series inner-side resistance per unit area, divided by the inner area to give K/W.
            double Ra_o = (R32_o) / (mSegmentAi);		//convert to inside area resistance
            // Estimated wall temperature: mean refrigerant temperature plus heat load times
            // resistance.
            double C1_o = HeatLoad * Ra_o + 0.5 * (TIn + TOut);
            double humrat1 = 0; double humrat0 = 0; double humrat2 = 0; double humrat3=0;
            double golden_ratio = 2- ((1+Math.Sqrt(5))/2);
            int aniother = 0;
            double res_wsraterr = 0;
            double tMulti_res_wsraterr = 0;
            double ht = 0;
            double wallTemp;
            mSegmentAo = FinRatio * mSegmentAp;
            // Condensation is modelled only when the estimated wall is more than 1 K below the air
            // dew point.
            if (C1_o < (mTAirDew - 1))		//now this is a dehumidification case
            {
                try
                {
                    res_wsraterr = 0;
                    // Dimensionless mass-transfer number used by Twres and the outlet balances
                    // below.
                    ht = mHD * mSegmentAo * FinEffectiveness / MassflowRateAir;

                    aniother = 0;		//counter to see if lots of iterations are going on when we dehumidify 
                    humrat0 = C1_o;
                    humrat1 = mTAirDew;
                    // Golden section search for the wall temperature between the dry-wall estimate
                    // C1_o and the dew point, minimising the Twres residual.
                    humrat2 = humrat0 + golden_ratio * (humrat1 - humrat0);
                    res_wsraterr = Twres(humrat2, hAirIn, hIn, TIn, POut, MassflowRateAir, MassflowRate, mNH3MassFraction, ht, Ra_o);
                    humrat3 = humrat0 + (1 - golden_ratio) * (humrat1 - humrat0);

                    tMulti_res_wsraterr = Twres(humrat3, hAirIn, hIn, TIn, POut, MassflowRateAir, MassflowRate, mNH3MassFraction, ht, Ra_o);
                    do
                    {
                        aniother += 1;
                        if (res_wsraterr >= tMulti_res_wsraterr)
                        {
                            double temppp = humrat2 + (1 - golden_ratio) * (humrat1 - humrat2);
                            humrat0 = humrat2;
                            humrat2 = humrat3;
                            res_wsraterr = tMulti_res_wsraterr;
                            humrat3 = temppp;

                            double tnnn = Twres(humrat3, hAirIn, hIn, TIn, POut, MassflowRateAir, MassflowRate, mNH3MassFraction, ht, Ra_o);
                            tMulti_res_wsraterr = tnnn;
                        }
                        else
                        {
                            double temp = humrat0 + golden_ratio * (humrat3 - humrat0);
                            humrat1 = humrat3;
                            humrat3 = humrat2;
                            tMulti_res_wsraterr = res_wsraterr;
                            humrat2 = temp;

                            double tnnn = Twres(humrat2, hAirIn, hIn, TIn, POut, MassflowRateAir, MassflowRate, mNH3MassFraction, ht, Ra_o);
                            res_wsraterr = tnnn;
                        }
                    } while ((res_wsraterr > DeHumError && tMulti_res_wsraterr > DeHumError) && aniother <= DeHumIterMax);
                }
                catch (Exception lException)
                {
                    throw new ApplicationException(FormatErrorMessage("Error in dehumidification iteration"), lException);
                }

                // Prefers a converged trial point. Otherwise falls back to the midpoint of the
                // last two points.
                if (res_wsraterr <= DeHumError) { wallTemp = humrat2; }
                else if (tMulti_res_wsraterr <= DeHumError) { wallTemp = humrat3; }
                else { wallTemp = (0.5) * (humrat2 + humrat3); }
                ir4dat[0] = wallTemp - 273.15;
                ir4dat[1] = (101.325);
                ir4dat[2] = 100;
                ir4dat[2] = mAirProperties.W_TPRH(ir4dat[0], ir4dat[1], ir4dat[2], MELTEREN.Units.UnitSystem.SIK);
                double hhh = mAirProperties.h_TW(ir4dat[0], ir4dat[2], MELTEREN.Units.UnitSystem.SIK);
                // Same trapezoidal saturated-surface balance as in Twres, now evaluated at the
                // chosen wall temperature.
                hAirOut = ((1 - 0.5 * (ht)) * hAirIn + (ht) * (hhh * 1000)) / (1 + 0.5 * (ht));

                HeatLoad = MassflowRateAir * (hAirIn - hAirOut);  
                double Humidity = ir4dat[2];
                // The refrigerant outlet is recomputed from the total (sensible plus latent)
                // air-side load.
                hOut = ((HeatLoad) / MassflowRate) + hIn;

                if (mRefrigerant != Refrigerant.DryAir)
                {
                    mBriterioProps.PhFlash(POut, hOut, ref _h, ref _rhoOut, ref _qout, ref _cpOut, ref _muOut, ref _condOut, mRefrigerant);
                    TOut = _h;
                    qOut = _qout;
                    DensityOut = _rhoOut;
                }
                // Humidity ratio relaxes toward the saturation value at the wall with the same
                // weighting as enthalpy. The condensate rate in kg/s follows from the drop.
                HRAirOut = ((1 - 0.5 * (ht)) * HRAirIn + (ht) * Humidity) / (1 + 0.5 * (ht));
                Condensate = MassflowRateAir * (HRAirIn - HRAirOut);
                        
                //compute latent heat of condensate;
                // Ice/Water properties
                double tLatentHeat = 0;
                // Below 273.15 K the latent heat of frost formation is used in place of
                // vaporisation.
                if (wallTemp < 273.15)
                {
                    tLatentHeat = mBriterioProps.hfgWaterSubZero(wallTemp);
                }
                else
                {
                    tLatentHeat = mBriterioProps.hTx(wallTemp, 1, MELTEREN.Fluids.Refrigerant.Water) - mBriterioProps.hTx(wallTemp, 0, MELTEREN.Fluids.Refrigerant.Water);
                }

                LatentHeatLoad = Condensate * tLatentHeat;
                SensibleHeatLoad = HeatLoad - LatentHeatLoad;

                // Air cp is fixed at 1000 J/kg-K here instead of using mCpAir. Example: 500 W
                // sensible at 0.2 kg/s gives a 2.5 K drop.
                double cpAirOut = 1000;
                TAirOut = TAirIn - SensibleHeatLoad / (MassflowRateAir * cpAirOut);
            }	
        }
    }
}
