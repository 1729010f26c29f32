/*
 * Computes heat transfer and pressure drop for one tube segment of a heat exchanger model, built
 * on HXTFGenResSegment. Energy runs the base energy step and refreshes the shared mRefHTCInputs
 * from the inlet state. It then branches on a case code from UpdateSegmentInletProperties into a
 * single-phase or two-phase outlet calculation that sets heat load, air and refrigerant outlet
 * state, and outlet pressure. Hydraulic works on pressure alone: it flashes the inlet state and,
 * when the segment changes phase, adds up separate drops over its liquid, two-phase and vapor
 * lengths. Both methods reuse the same mRefHTCInputs object, so each correlation call sees
 * whatever the last step wrote, and both throw ApplicationException when outlet pressure is not
 * positive.
 */
using System;
using System.Collections.Generic;
using System.Text;


namespace MELTEREN.IXSATOR.HXSolvers
{
    public class HXFTFGenResSegment : HXTFGenResSegment
    {
        public HXFTFGenResSegment()
            : base()
        {

        }
        /// <summary>
        /// Passes all work to EnergyPr, which runs the base Energy step before this class's own
        /// calculation.
        /// </summary>
        public override void Energy()
        {
            
            EnergyPr();
            
        }
        private void EnergyPr()
        {
            // The base step runs before the inlet trace and the property refresh, so the values
            // logged and used below are the ones it leaves.
            base.Energy();
            StringBuilder temp = new StringBuilder();
            temp.Append("HXFTFSegment : Tube-" + TubeIndex + ",  Segment-" + Index + " : Pin=" + PIn + " : hin=" + hIn + " : hAirIn=" + hAirIn);
           System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceVerbose, temp.ToString());
           // Inputs and Outputs are read by position in HOut_1ph and HOut_2ph. Inputs holds a
           // flag, air inlet temperature, refrigerant inlet temperature, inlet enthalpy and, for
           // two-phase, a heat flux. Outputs come back as heat load, air outlet temperature,
           // refrigerant outlet temperature and outlet enthalpy.
           double[] Inputs =new double[7];
            double[] Outputs=new double[7];
            // Case stays 0 unless UpdateSegmentInletProperties sets it. Only 1 (single-phase) and
            // 2 (two-phase) are handled below; any other value skips both branches and leaves heat
            // load and outlet state as they were.
            int Case=0;

           
            PopulateSegmentProperties(mRefHTCInputs);
            mRefHTCInputs.MassFlowRate = MassflowRate;
            
             UpdateSegmentInletProperties(ref Case, mRefHTCInputs);
            // The coefficient is recomputed only for qIn <= 0 or qIn >= 1. For a quality strictly
            // between, mU_ph keeps its earlier value, and that value is what the NaN check and
            // RHTC see.
            if(qIn<=0.0)
                mU_ph = mCorrelations.GetRLHTC(mRefHTCInputs);
            if(qIn>=1.0)
                mU_ph = mCorrelations.GetRVHTC(mRefHTCInputs);
           if (Double.IsNaN(mU_ph) || Double.IsInfinity(mU_ph))
           {
               throw new ApplicationException("NaN or Infinity encountered during HTC calculation. " + temp.ToString());
           }
            if (Case==1)
           {
               mRefHTCInputs.SegmentLength = Length;
               Inputs[0]=1; //single_phase
               Inputs[1]=TAirIn;
               Inputs[2]=TIn;
               Inputs[3]=hIn;
               HOut_1ph(Inputs,Outputs);
               HeatLoad=Outputs[0];
               TAirOut=Outputs[1];
               TOut=Outputs[2];
               hOut=Outputs[3];
               double Pdrop=0.0;
                   
               // Pdrop stays 0 when qIn lies strictly between 0 and 1, so that case gets no
               // pressure drop here.
               if(qIn<=0.0)
                   Pdrop=mCorrelations.GetRLDP(mRefHTCInputs);
               else
                   if(qIn>=1.0)
                   Pdrop=mCorrelations.GetRVDP(mRefHTCInputs);
               
               if (Double.IsNaN(Pdrop) || Double.IsInfinity(Pdrop))
               {
                   throw new ApplicationException("NaN or Infinity encountered during DP calculation. " + temp.ToString());
               }
                // For example, PIn 1500 and Pdrop 20 give POut 1480; a drop at or above PIn
                // throws, and the message carries both pressures.
                POut=PIn-Pdrop;
                if(POut<=0)
                {
                    string errorString="Pin = " + PIn + " , Pout = " + POut;
                    throw new ApplicationException(FormatErrorMessage("Negative outlet pressure in single phase calculation. " + errorString));
                }
                   
                // The subdivided model receives the same Inputs array after HOut_1ph has used it.
                if (mUseSubdividedSegmentModel)
                    this.SubdivideSegmentPhase1(Inputs);
            }
           else
           {
               if (Case == 2)
               {

                   mRefHTCInputs.SegmentLength = Length;

                   Inputs[0]=1;
                   Inputs[1] = TAirIn;
                   Inputs[2] = TIn;
                   Inputs[3] = hIn;
                   // Heat flux for the two-phase solver is the magnitude of the HeatLoad held
                   // before this call divided by mSegmentAi. For example, a prior load of -300
                   // over an area of 0.5 gives 600. The new HeatLoad is assigned only after
                   // HOut_2ph returns.
                   Inputs[4] = Math.Abs(HeatLoad) / mSegmentAi;
                   HOut_2ph(Inputs,Outputs);
                   HeatLoad = Outputs[0];
                   TAirOut = Outputs[1];
                   // Outputs[2] is not read in this branch, so TOut keeps its prior value.
                   hOut = Outputs[3];
                   double Pdrop=mCorrelations.GetRTPDP(mRefHTCInputs);
                   POut = PIn - Pdrop;
                   if (POut <= 0.0)
                   {
                       throw new ApplicationException(FormatErrorMessage("Negative outlet pressure in two-phase calculation"));
                   }
                   if (mUseSubdividedSegmentModel)
                       this.SubdivideSegmentPhase2(Inputs);
               }
           }
            
            // These steps run for every Case value: mU_ph is published as RHTC, then outlet
            // properties, charge and per-phase values are derived from the outlet state just set.
            RHTC = mU_ph;
            UpdateOutletProperties();
            Charge = CalculateCharge();
            AssignPhaseWiseValues();
            
            // The builder is cleared and reused for the outlet trace line.
            temp.Remove(0, temp.Length);
            temp.Append("HXFTFGenResSegment : Tube-" + TubeIndex + ",  Segment-" + Index + " : Pout=" + POut + " : hout=" + hOut + " : hAirOut=" + hAirOut);
            System.Diagnostics.Trace.WriteLineIf(TraceDetails.TraceVerbose, temp.ToString());

        }
        public override void Hydraulic()
        {
            
            // Recomputes inlet temperature, density and quality from pressure and enthalpy, and
            // then POut; heat load and outlet enthalpy are not touched here.
            base.Hydraulic();
            double TotalPdrop;

            double rhoLIn=0.0, viscLIn=0.0,rhoVIn=0.0, viscVIn=0.0;
            double TempIn=0.0, DensityIn=0.0, QualityIn=0.0;
            double LiqSegPdrop=0.0;
            double TwoSegPdrop=0.0;
            double VapSegPdrop=0.0;
            double TransTemp,Tave;
            PopulateSegmentProperties(mRefHTCInputs);

            mRefHTCInputs.SegmentLength = Length;
            mRefHTCInputs.PressureCritical = SegmentData.PCrit;
            // Mass flow is taken as a magnitude, so reversed flow gives the same drop as forward
            // flow.
            mRefHTCInputs.MassFlowRate = Math.Abs(MassflowRate);
            mRefHTCInputs.TubeRoughness = SegmentData.TubeSurfaceRoughness;
            // The enum goes to its integer, to text and back, which yields AIR again. For air the
            // flash is skipped, and qIn, TIn and mrhoIn keep their earlier values.
            if (mRefrigerant != (Fluids.Refrigerant)Enum.Parse(typeof(Fluids.Refrigerant), ((int)Fluids.Refrigerant.AIR).ToString()))
            {
                mBriterioProps.PhFlash(PIn, hIn, ref TempIn, ref DensityIn, ref QualityIn, mRefrigerant);
                TIn = TempIn;
                mrhoIn = DensityIn;
                qIn = QualityIn;
                double Density = mrhoIn;
                mRefHTCInputs.Density = Density;
                mRefHTCInputs.Temperature = TIn;
                mRefHTCInputs.Pressure = PIn;
                mRefHTCInputs.Molar=mBriterioProps.MWRefprop(mRefrigerant);
                // A quality at or beyond 0 or 1 counts as single-phase and only viscosity from
                // temperature and density is added. Between them, quality and two-phase properties
                // are filled instead.
                if (qIn>=1 || qIn <= 0)
                {
                    if (qIn == 0)
                    {
                        Tave = TIn - 0.5;
                    }
                    else
                    {
                        Tave = TIn + 0.5;
                    }
                    mRefHTCInputs.Viscosity = mBriterioProps.muTrho(TIn, mrhoIn, mRefrigerant);
                    
                }
                else
                {
                    Tave = TIn-1.99;
                   mRefHTCInputs.Quality= qIn;
                    FillTwoPhaseDPProperties(mBriterioProps, mRefrigerant, PIn, mRefHTCInputs);
                }
            }
            
            // Without a phase change, the whole segment length uses one correlation chosen by
            // inlet quality.
            if (!SegmentHasPhaseChange)
            {
                if (qIn <= 0.0)
                {
                    TotalPdrop = mCorrelations.GetRLDP(mRefHTCInputs);
                    
                }
                else
                {
                    if (qIn >= 1.0)
                    {
                        TotalPdrop = mCorrelations.GetRVDP(mRefHTCInputs);
                    }
                    
                    else
                    {
                        TotalPdrop = mCorrelations.GetRTPDP(mRefHTCInputs);
                    }

                   
                }
            }

            else
            {
                TransTemp = 0;
                double TransPres;
                // With a phase change, the segment is split into mSegLengthLiquid,
                // mSegLength2Phase and mSegLengthVapor, evaluated in flow order. Each part starts
                // from the pressure left by the part before it.
                if (qIn <= 0.0) //in liquid
                {
                    //seglength set for liquid only
                    mRefHTCInputs.SegmentLength = mSegLengthLiquid;
                    LiqSegPdrop = mCorrelations.GetRLDP(mRefHTCInputs);
                    TransPres = PIn - LiqSegPdrop;
                    // The saturation temperature after the liquid part marks where the two-phase
                    // part begins.
                    TransTemp = mBriterioProps.Tsat(TransPres, mRefrigerant);
                   
                    //2-phase
                    mRefHTCInputs.SegmentLength = mSegLength2Phase;
                    // The two-phase part entered from the liquid side uses quality 0.01; the
                    // mirror branch from the vapor side uses 0.99.
                    mRefHTCInputs.Quality = 0.01;
                    FillTwoPhaseDPProperties(mBriterioProps, mRefrigerant, TransPres, mRefHTCInputs);
                    TwoSegPdrop=mCorrelations.GetRTPDP(mRefHTCInputs);
					// A vapor part is evaluated only if its length is positive. Its properties are
					// taken 1 degree above saturation, so Tsat 40 gives 41.
					if (mSegLengthVapor > 0.0)
                    {
                        TransPres -= TwoSegPdrop;
                        TransTemp = mBriterioProps.Tsat(TransPres, mRefrigerant);
                        TransTemp++;
                        mRefHTCInputs.SegmentLength = mSegLengthVapor;
                        FillSinglePhaseDPProperties(mBriterioProps, mRefrigerant, TransPres, TransTemp, qIn, mRefHTCInputs);
                        VapSegPdrop = mCorrelations.GetRVDP(mRefHTCInputs);
                    }
                    
                }
                else
                {
                    if (qIn >= 1.0)
                    {
                        
                        // Vapor inlet: the drop over the vapor length comes first, using the
                        // properties filled from the inlet flash above.
                        mRefHTCInputs.SegmentLength =mSegLengthVapor;
                        VapSegPdrop = mCorrelations.GetRVDP(mRefHTCInputs);
                        TransPres = PIn - VapSegPdrop;
                        TransTemp = mBriterioProps.Tsat(TransPres, mRefrigerant);
                        //2phase
                        mRefHTCInputs.SegmentLength = mSegLength2Phase;
                        mRefHTCInputs.Quality = 0.99;
                        FillTwoPhaseDPProperties(mBriterioProps, mRefrigerant, TransPres, mRefHTCInputs);
                        TwoSegPdrop = mCorrelations.GetRTPDP(mRefHTCInputs);
						if (mSegLengthLiquid > 0.0)
                        {
                            TransPres -= TwoSegPdrop;
                            TransTemp = mBriterioProps.Tsat(TransPres, mRefrigerant);
                            // One degree below saturation puts the trailing liquid part on the
                            // subcooled side.
                            TransTemp--;
                            mRefHTCInputs.SegmentLength = mSegLengthLiquid;
                            FillSinglePhaseDPProperties(mBriterioProps, mRefrigerant, TransPres, TransTemp, qIn, mRefHTCInputs);
                            LiqSegPdrop = mCorrelations.GetRLDP(mRefHTCInputs);
                        }
                        
                    }

                    else
                    {
                        //2-phase
                        mRefHTCInputs.SegmentLength = mSegLength2Phase;
                        // Two-phase inlet: this drop uses the inlet-flash quality and properties.
                        // Only one single-phase part follows: liquid if mSegLengthLiquid is
                        // positive, vapor otherwise.
                        TwoSegPdrop = mCorrelations.GetRTPDP(mRefHTCInputs);
                        TransPres = PIn - TwoSegPdrop;
                        TransTemp = mBriterioProps.Tsat(TransPres, mRefrigerant);
                       if (mSegLengthLiquid > 0)
                                    {
                                TransTemp--;
                                mRefHTCInputs.SegmentLength = mSegLengthLiquid;
                                // TransPT returns liquid and vapor density and viscosity at the
                                // transition pressure and temperature through its ref arguments.
                                mBriterioProps.TransPT(TransPres, TransTemp, ref rhoLIn, ref viscLIn, ref rhoVIn, ref viscVIn, mRefrigerant);
                                mRefHTCInputs.LiquidDensity = rhoLIn;
                                mRefHTCInputs.LiquidViscosity = viscLIn;
                                mRefHTCInputs.Density = mRefHTCInputs.LiquidDensity;
                                mRefHTCInputs.Viscosity = mRefHTCInputs.LiquidViscosity;
                                mRefHTCInputs.SurfaceTension = mBriterioProps.SigmaTrho(TransTemp,mRefHTCInputs.LiquidDensity, mRefrigerant);
                                LiqSegPdrop = mCorrelations.GetRLDP(mRefHTCInputs);
                              }
                        else
                        {
                            TransTemp++;
                            mRefHTCInputs.SegmentLength = mSegLengthVapor;
                            mBriterioProps.TransPT(TransPres, TransTemp, ref rhoLIn, ref viscLIn, ref rhoVIn, ref viscVIn, mRefrigerant);
                            mRefHTCInputs.VaporDensity = rhoLIn;
                            mRefHTCInputs.VaporViscosity = viscLIn;
                            mRefHTCInputs.Density = mRefHTCInputs.VaporDensity;
                            mRefHTCInputs.Viscosity = mRefHTCInputs.VaporViscosity;
                            mRefHTCInputs.SurfaceTension = mBriterioProps.SigmaTrho(TransTemp,mRefHTCInputs.LiquidDensity, mRefrigerant);
                            VapSegPdrop = mCorrelations.GetRVDP(mRefHTCInputs);
                        }                         
                           
                        
                    }
                }
               
                 // Parts not evaluated keep their initial 0, so only computed lengths count; for
                 // example, 12 + 30 + 0 gives 42.
                 TotalPdrop=LiqSegPdrop+TwoSegPdrop+VapSegPdrop;

           }
            POut = PIn - TotalPdrop;
            // The same outlet check covers both paths, and the message names the tube and segment.
            if (POut <= 0.0)
            {
                string Msg = "Tube-" + TubeIndex + ",Segment-" + Index + " Negative outlet pressure in segment hydraulic calculation,";
                throw new ApplicationException(Msg);
            }
            
        }
    }
}
