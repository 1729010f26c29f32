/*
 * Turns the solved tube, segment and port states into coil results. UpdateRefrigerantIOStates
 * writes the inlet and outlet stream states, averages refrigerant conditions over streams and then
 * headers, mixes the air leaving the coil and recomputes header charges. SumAggregateProperties
 * totals tube loads, condensate and charge, including those header charges.
 * UpdateAggregateProperties averages port coefficients and sorts ports into liquid, two-phase or
 * vapor by inlet quality. FillOverallResults copies all of these, together with derived fan power,
 * material mass, cost and heat densities, into the overall results, and PopulateResults runs that
 * chain before building per-tube and per-segment arrays. Most averages divide by counts or flows,
 * so an empty set or zero flow yields NaN or infinity rather than an exception.
 */
using System;
using System.Diagnostics;
using MELTEREN.Fluids;
using MELTEREN.HX;
using MELTEREN.Units;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.IXSATOR.HXSolvers.Properties;
using MELTEREN.Geometry;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Solver implementation for Microchannel
    /// </summary>
    public partial class HXUMCResSolverBase
    {
       

        #region Intermediate Results

        protected void SumAggregateProperties()
        {
            // All sums are reset first, so repeated calls do not accumulate.
            mSumCharge = 0;
            mSumHeatLoad = 0;
            mSumSensibleHeatLoad = 0;
            mSumLatentLoad = 0;
            mSumCondensate = 0;
            mSumTubeCondensate = 0;
            // Slot 0 is skipped. Unlike UpdateAggregateProperties, virtual tubes are included in
            // these totals.
            for (int i = 1; i <= Tubes.Count - 1; i++)
            {
                // Per-tube loads are traced only when a verbose switch exists; Flush runs for
                // every tube regardless.
                if (TraceDetails != null)
                {
                    Trace.WriteLineIf(TraceDetails.TraceVerbose, "Tube-" + i.ToString() + " Load : " + Tubes[i].HeatLoad.ToString());
                }
                Trace.Flush();
                mSumCharge += Tubes[i].Charge;
                mSumHeatLoad += Tubes[i].HeatLoad;
                mSumSensibleHeatLoad += Tubes[i].SensibleHeatLoad;
                mSumLatentLoad += Tubes[i].LatentHeatLoad;
                mSumCondensate += Tubes[i].Condensate;
                mSumTubeCondensate += Tubes[i].TubeCondensate;
            }

            // Header charge is added only when the input has a header collection.
            if (mHXData.Headers != null)
            {
                double rcharge = 0;
                foreach (HXHeader hdr in mHXData.Headers)
                {
                    rcharge += hdr.Charge;
                }
                mSumCharge += rcharge;
            }
            // Inlet flow is recomputed from the stream objects, replacing the total summed in
            // UpdateRefrigerantIOStates.
            mTotalInletRefrigerantFlow = HXStreams.GetTotalMassflowRate(mInletStreams);

        }

        protected void FillOverallResults(HXCoilResultsOverall coilResultsOverall)
        {

            // Loads are reported as magnitudes, so heating and cooling both show positive totals.
            coilResultsOverall.HeatLoad = Math.Abs(mSumHeatLoad);
            coilResultsOverall.LatentHeatLoad = Math.Abs(mSumLatentLoad);
            coilResultsOverall.SensibleHeatLoad = Math.Abs(mSumSensibleHeatLoad);
            coilResultsOverall.RefrigerantCharge = mSumCharge;
            coilResultsOverall.Condensate = mSumCondensate;
            coilResultsOverall.TubeCondensate = mSumTubeCondensate;
            coilResultsOverall.AvgADP = mAirDP;
            coilResultsOverall.AvgAHTC = mAvgAirHTC;
            coilResultsOverall.AvgRLHTC = mAvgRLHTC;
            coilResultsOverall.AvgRVHTC = mAvgRVHTC;
            coilResultsOverall.AvgRTPHTC = mAvgRTPHTC;
            coilResultsOverall.PrimaryHTArea = mTubeArea;
            coilResultsOverall.SecondaryHTArea = mFinArea;
            coilResultsOverall.TotalHTArea = mTotalArea;
            coilResultsOverall.AvgFinEfficiency = mAvgFinEfficiency;
            coilResultsOverall.AvgFinEffectiveness = mAvgFinEffectiveness;
            coilResultsOverall.AvgSaturationTemperatureDrop = mAvgRefSatTemperatureDrop;
            coilResultsOverall.RefrigerantHTArea = mRefrigerantHTArea;
            coilResultsOverall.AvgRHTC = mAvgRHTC;
            coilResultsOverall.PercentCoilLiquid = mLiquidLength;
            coilResultsOverall.PercentCoilTwoPhase = mTwophaseLength;
            coilResultsOverall.PercentCoilVapor = mVaporLength;
            coilResultsOverall.CoilFaceArea = mFaceArea;
            coilResultsOverall.AvgTwoPhaseTemperature = mAvgTwoPhaseTemperature;
            coilResultsOverall.OverallOutletSaturationDelta = mOverallOutletSatDelta;
            coilResultsOverall.AvgRDP = mAvgRDP;
            coilResultsOverall.RefrigerantMassflowRate = mTotalInletRefrigerantFlow;
            coilResultsOverall.AirMassFlowRate = mAirMassFlowRate;
            coilResultsOverall.AirVolumeFlowRate = mAirVolumeFlow;
            coilResultsOverall.AirVolumeFlowRateStd = mAirStdVolumeFlow;
            coilResultsOverall.AvgROutTemperature = mAvgRefrigerantOutT;
            coilResultsOverall.AvgROutEnthalpy = mAvgRefrigerantOuth;
            coilResultsOverall.AvgROutPressure = mAvgRefrigerantOutP;
            coilResultsOverall.AvgRInPressure = mAvgRefrigerantInletP;
            coilResultsOverall.AvgRInTemperature = mAvgRefrigerantInletT;
            coilResultsOverall.AvgRInEnthalpy = mAvgRefrigerantInh;
            coilResultsOverall.AvgRInQuality = mAvgRefrigerantInx;
            coilResultsOverall.AvgAOutEnthalpy = mAvgAirOuth;
            coilResultsOverall.AvgAOutTemperature = mAvgAirOutT;
            coilResultsOverall.AvgAOutRH = mAvgAirOutRH;
            coilResultsOverall.AvgAOutWetBulb = mAvgAirOutWB;
            coilResultsOverall.TubeMatlVolume = mTubeMatlVolume;
            // Material masses are the volumes times the material densities.
            coilResultsOverall.TubeMatlMass = mTubeMatlVolume * mHXData.MaterialData.TubeMaterialDensity;
            coilResultsOverall.FinMatlVolume = mFinMatlVolume;
            coilResultsOverall.FinMatlMass = mFinMatlVolume * mHXData.MaterialData.FinMaterialDensity;
            // Fan power comes from HXAirFlowConfiguration using volume flow, air pressure drop and
            // both efficiencies. The characteristic below is volume flow × pressure drop, so 0.5
            // m³/s and 40 Pa give 20 W.
            coilResultsOverall.FanPower = HXAirFlowConfiguration.GetFanPower(mAirVolumeFlow, mAirDP, mHXData.AirSideData.FlowConfiguration.FanEfficiency,
                mHXData.AirSideData.FlowConfiguration.FanMotorEfficiency);
            coilResultsOverall.FanPowerCharacteristic = coilResultsOverall.AirVolumeFlowRate * coilResultsOverall.AvgADP;
            coilResultsOverall.AvgROutQuality = mAvgRefrigerantOutx;
            coilResultsOverall.ARI410Ap = mARIAp;
            coilResultsOverall.ARI410As = mARIAs;


            coilResultsOverall.CoilDepth = mHXData.GetCoilDepth();
            coilResultsOverall.CoilHeight = mHXData.GetCoilHeight();
            coilResultsOverall.CoilLength = mHXData.GetCoilLength();
            coilResultsOverall.RLHeatLoad = mRLHeatLoad;
            coilResultsOverall.RTPHeatLoad = mRTPHeatLoad;
            coilResultsOverall.RVHeatLoad = mRVHeatLoad;
            coilResultsOverall.RLCharge = mRLCharge;
            coilResultsOverall.RTPCharge = mRTPCharge;
            coilResultsOverall.RVCharge = mRVCharge;
            coilResultsOverall.CoilVolume = mHXData.GetCoilVolume();
            // Heat density and load per face area divide by coil volume and face area; zero values
            // give infinity or NaN.
            coilResultsOverall.HeatDensity = coilResultsOverall.HeatLoad / coilResultsOverall.CoilVolume;
            // Simple cost is mass × price for the fin and tube material. Cost takes the user cost
            // field.
            coilResultsOverall.CostSimple = coilResultsOverall.FinMatlVolume * mHXData.MaterialData.FinMaterialDensity * mHXData.MaterialData.FinMaterialPrice
                + coilResultsOverall.TubeMatlVolume * mHXData.MaterialData.TubeMaterialDensity * mHXData.MaterialData.TubeMaterialPrice;
            coilResultsOverall.Cost = mCoilCostUser;
            coilResultsOverall.HeatLoadPerUnitFaceArea = coilResultsOverall.HeatLoad / coilResultsOverall.CoilFaceArea;
            coilResultsOverall.AvgAirDPRe = mAvgAirDPRe;
            coilResultsOverall.AvgAirHTCRe = mAvgAirHTCRe;
            coilResultsOverall.AvgAirfFactor = mAvgAirfFactor;
            coilResultsOverall.AvgAirjFactor = mAvgAirjFactor;
            // Residuals of the final iteration are copied as they stand.
            coilResultsOverall.RefrigerantHydraulicResidual = mResidualRefHydraulicFinal;
            coilResultsOverall.SuccessiveAirResidual = mResidualAirFinal;

        }

        /// <summary>
        /// Generates the overall results in the intermediate results container, so they are ready for 
        /// query.
        /// </summary>
        protected void PopulateOverallResults(HXCoilResults coilResults)
        {
            // Totals come first, then averages, then copying, because FillOverallResults reads
            // fields set by both earlier calls.
            SumAggregateProperties();
            UpdateAggregateProperties();
            FillOverallResults(coilResults.OverallResults);
        }

        /// <summary>
        /// Generates the results and populates in the intermediate results container object.
        /// </summary>
        /// <param name="hxResults"></param>
        protected void PopulateResults(HXCoilResults hxResults)
        {
            int ntubes = mHXData.TotalTubes;
            // The segment count of tube 1 sizes every row of the segment results.
            int nsegs = Tubes[1].NSegments;
            hxResults.InitializeResults(ntubes, nsegs);
            PopulateOverallResults(hxResults);

            double[,] avgAirTemperature = new double[ntubes + 1, nsegs + 1];
            double[,] avgAirInletTemperature = new double[ntubes + 1, nsegs + 1];
            double[,] avgAirRH = new double[ntubes + 1, nsegs + 1];
            double[,] rtemperature = new double[ntubes + 1, nsegs + 1];
            double[,] rpressure = new double[ntubes + 1, nsegs + 1];
            double[,] rquality = new double[ntubes + 1, nsegs + 1];
            double[,] rhtc = new double[ntubes + 1, nsegs + 1];
            double[,] c = new double[ntubes + 1, nsegs + 1];
            double[] tmflowr = new double[ntubes + 1];
            double[] tlatload = new double[ntubes + 1];
            double[] tsenload = new double[ntubes + 1];
            double[] tloads = new double[ntubes + 1];
            double[] tcond = new double[ntubes + 1];
            double[] thtc = new double[ntubes + 1];
            double[] tahtc = new double[ntubes + 1];
            double[] tre = new double[ntubes + 1];
            double[] tMassFlux = new double[ntubes + 1];
            double[] tapproacht = new double[ntubes + 1];
            double[,] rapproacht = new double[ntubes + 1, nsegs + 1];
            IHXUMCSegment segment = null;
            IHXUMCTube tube = null;
            double rhtcSum = 0.0;
            double reSum = 0.0;
            double ahtcSum = 0.0;
            double approachTemperature = 0.0;
            int[] direction = new int[ntubes + 1];
            for (int i = 1; i <= ntubes; i++)
            {
                tube = Tubes[i];
                direction[i] = (int)tube.Direction;
                tmflowr[i] = tube.MassflowRate;
                tlatload[i] = tube.LatentHeatLoad;
                tsenload[i] = tube.SensibleHeatLoad;
                tloads[i] = tube.HeatLoad;
                tcond[i] = tube.Condensate;

                //we need to calculate the average heat transfer coefficients of the tube.
                rhtcSum = 0;
                reSum = 0;
                approachTemperature = 0;
                ahtcSum = 0;
                // Tube mass flux sums the port values of segment 1 only.
                for (int portcount = 1; portcount <= tube.Segments[1].Ports.Count - 1; portcount++)
                {
                    tMassFlux[i] += tube.Segments[1].Ports[portcount].RMassFlux;
                }

                for (int j = 1; j <= nsegs; j++)
                {
                    segment = tube.Segments[j];
                    // The last port is found from segment 1 of this tube. Outlet air T and RH
                    // average top and bottom at that port, and inlet T averages them at port 1, so
                    // 300 K and 302 K give 301 K.
                    int ptcount = Tubes[i].Segments[1].Ports.Count - 1;
                    avgAirTemperature[i, j] = 0.5 * (segment.Ports[ptcount].AirTopOut.T + segment.Ports[ptcount].AirBottomOut.T);
                    avgAirInletTemperature[i, j] = 0.5 * (segment.Ports[1].AirTopIn.T + segment.Ports[1].AirBottomIn.T);
                    avgAirRH[i, j] = 0.5 * (segment.Ports[ptcount].AirTopOut.RH + segment.Ports[ptcount].AirBottomOut.RH);
                    rtemperature[i, j] = segment.ROutlet.T;
                    rpressure[i, j] = segment.ROutlet.P;
                    rquality[i, j] = segment.ROutlet.q;
                    rhtc[i, j] = segment.RHTC;
                    c[i, j] = segment.Condensate;
                    // Approach temperature is the absolute difference between the mean inlet air
                    // temperature at port 1 and the segment's refrigerant inlet temperature.
                    rapproacht[i, j] = Math.Abs(avgAirInletTemperature[i, j] - segment.RInlet.T);
                    rhtcSum += segment.RHTC;

                    ahtcSum += segment.AHTC;
                    reSum += segment.RRe;
                    approachTemperature += rapproacht[i, j];
                }
                // Tube averages are plain means over segments, with no weighting by area or flow.
                thtc[i] = rhtcSum / nsegs;
                tahtc[i] = ahtcSum / nsegs;
                tre[i] = reSum / nsegs;
                tapproacht[i] = approachTemperature / nsegs;
            }
            // Overall effectiveness is |Q| / (air flow × cp × |refrigerant inlet T - mean inlet
            // air T|). Example: 3000 W, 0.5 kg/s, 1006 J/kg K and 20 K give 3000 / 10060 = 0.298.
            mOverallEffectiveness = Math.Abs(mSumHeatLoad) / (mAvgAirInletMassflow * mAvgAirInletCp * Math.Abs(mAvgRefrigerantInletT - mAvgAirT));

            hxResults.RSegmentPressure = rpressure;
            hxResults.ASegmentRH = avgAirRH;
            hxResults.ASegmentTemperature = avgAirTemperature;
            hxResults.RSegmentQuality = rquality;
            hxResults.RSegmentTemperature = rtemperature;
            hxResults.RSegmentHTC = rhtc;
            hxResults.ASegmentTemperatureIn = avgAirInletTemperature;
            hxResults.RSegmentCondensate = c;
            hxResults.RSegmentApproachT = rapproacht;

            hxResults.TubeLatentLoad = tlatload;
            hxResults.TubeMassflowRates = tmflowr;
            hxResults.TubeSensibleLoad = tsenload;
            hxResults.TubeTotalHeatLoad = tloads;
            hxResults.TubeAvgHTC = thtc;
            hxResults.TubeAvgAirHTC = tahtc;
            hxResults.TubeAvgRe = tre;
            hxResults.TubeCondensate = tcond;
            hxResults.TubeAvgApproachTemperature = tapproacht;
            hxResults.TubeAvgMassFlux = tMassFlux;
            hxResults.SetTubeDirectionValues(direction);
        }


        protected void UpdateAggregateProperties()
        {
            double ahtc = 0.0;
            double hrefLTotal = 0;
            double hrefTotal = 0;
            double rlHeatLoad = 0.0;
            double rtpHeatLoad = 0.0;
            double rvHeatLoad = 0.0;
            double rlCharge = 0.0;
            double rtpCharge = 0.0;
            double rvCharge = 0.0;
            double hrefVtotal = 0.0;
            double rhtcTotal = 0.0;
            int tptot = 0;
            int lctr = 0;
            int tctr = 0;
            int vctr = 0;
            double hrefELtotal = 0.0;
            double tpTsat = 0.0;
            double hrefL = 0.0;
            // Virtual tubes are left out of every average and count here.
            for (int i = 1; i <= mHXData.TotalTubes; i++)
            {
                if (Tubes[i].TubeType == HXTubeEndHeaderType.VirtualTube)
                    continue;
                for (int j = 1; j <= Tubes[i].NSegments; j++)
                {
                    for (int k = 1; k <= Tubes[i].Segments[j].Ports.Count - 1; k++)
                    {
                        // Each port adds a top and a bottom air HTC, so the averages below divide
                        // by 2 × tptot. rhtcTotal collects fin effectiveness the same way, and
                        // hrefELtotal collects the port refrigerant HTC.
                        ahtc += Tubes[i].Segments[j].Ports[k].AirBottomIn.AHTC;
                        ahtc += Tubes[i].Segments[j].Ports[k].AirTopIn.AHTC;
                        rhtcTotal += Tubes[i].Segments[j].Ports[k].AirBottomIn.FinEffectiveness;
                        rhtcTotal += Tubes[i].Segments[j].Ports[k].AirTopIn.FinEffectiveness;
                        hrefELtotal += Tubes[i].Segments[j].Ports[k].RHTC;
                        tptot += 1;
                        // Phase is judged by port inlet quality: ≤ 0 is liquid, ≥ 1 is vapor, and
                        // anything between is two-phase. A NaN quality falls into none of the
                        // three.
                        hrefL = Tubes[i].Segments[j].Ports[k].RInlet.q;
                        rlHeatLoad += Tubes[i].Segments[j].Ports[k].RLHeatLoad;
                        rvHeatLoad += Tubes[i].Segments[j].Ports[k].RVHeatLoad;
                        rtpHeatLoad += Tubes[i].Segments[j].Ports[k].RTPHeatLoad;
                        rlCharge += Tubes[i].Segments[j].Ports[k].RLCharge;
                        rtpCharge += Tubes[i].Segments[j].Ports[k].RTPCharge;
                        rvCharge += Tubes[i].Segments[j].Ports[k].RVCharge;
                        if (hrefL <= 0.00)
                        {
                            hrefLTotal += Tubes[i].Segments[j].Ports[k].RHTC;
                            lctr += 1;
                        }
                        if (hrefL >= 1.00)
                        {
                            hrefVtotal += Tubes[i].Segments[j].Ports[k].RHTC;
                            vctr++;
                        }
                        if (hrefL > 0 && hrefL < 1)
                        {
                            hrefTotal += Tubes[i].Segments[j].Ports[k].RHTC;
                            // The two-phase temperature averages the outlet temperature of the
                            // two-phase ports.
                            tpTsat += Tubes[i].Segments[j].Ports[k].ROutlet.T;
                            tctr++;
                        }
                    }
                }
            }
            // Example: 100 ports with an air HTC sum of 12000 over both sides give 12000 / 100 / 2
            // = 60. Zero ports give NaN.
            mAvgAirHTC = ahtc / tptot / 2;
            mAvgFinEffectiveness = rhtcTotal / tptot / 2;
            mAvgRHTC = hrefELtotal / tptot;
            mRLHeatLoad = rlHeatLoad;
            mRVHeatLoad = rvHeatLoad;
            mRTPHeatLoad = rtpHeatLoad;
            mRLCharge = rlCharge;
            mRTPCharge = rtpCharge;
            mRVCharge = rvCharge;
            // Lengths are percentages of port counts: 30 liquid ports out of 200 give 15 %.
            if (lctr > 0)
            {
                mLiquidLength = (100.0 * lctr) / tptot;
                mAvgRLHTC = hrefLTotal / lctr;
            }
            else
            {
                mLiquidLength = 0.0;
                mAvgRLHTC = 0.0;
            }

            if (vctr > 0)
            {
                mAvgRVHTC = hrefVtotal / vctr;
                mVaporLength = 100.0 * vctr / tptot;
            }
            else
            {
                mAvgRVHTC = 0.0;
                mVaporLength = 0.0;
            }
            if (tctr > 0)
            {
                mAvgRTPHTC = hrefTotal / tctr;
                mTwophaseLength = 100.0 * tctr / tptot;
                mAvgTwoPhaseTemperature = tpTsat / tctr;
            }
            else
            {
                // With no two-phase port, mAvgTwoPhaseTemperature keeps its previous value.
                mAvgRTPHTC = 0.0;
                mTwophaseLength = 0.0;
            }
        }

        /// <summary>
        /// Updates the inlet and outlet stream states, the averaged refrigerant states, the mixed outlet air state
        /// and the header averages and charge.
        /// </summary>
        protected override void UpdateRefrigerantIOStates()
        {
            double pCrit = 0.0;
            double tCrit = 0.0;
            double tDew = 0.0;
            double tBubble = 0.0;
            double outletP = 0.0;
            double outletT = 0.0;
            double inletPSum = 0.0;
            double outletPSum = 0.0;
            double avgInletP = 0.0;
            double avgOutletP = 0.0;
            double avgOutleth = 0.0;
            double outletMassflow = 0.0;
            double outlethFlow = 0.0;
            double inletTSum = 0.0;
            double outletTFlow = 0.0;
            double avgOutletT = 0.0;
            mTotalInletRefrigerantFlow = 0.0;
            double inletSatT = 0.0;
            double outletSatT = 0.0;
            // Glycols, user refrigerants and air are treated as having no saturation dome. Their
            // critical values come from R101_R718, as in GetCriticalProperties.
            bool noSaturationDome = BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant) || mRefrigerant == Refrigerant.R114_Air;

            if (noSaturationDome)
            {
                pCrit = mBRITERIOProps.Pc(Refrigerant.R101_R718);
                tCrit = mBRITERIOProps.Tc(Refrigerant.R101_R718);
            }
            else
            {
                pCrit = mBRITERIOProps.Pc(mRefrigerant);
                tCrit = mBRITERIOProps.Tc(mRefrigerant);
            }

            double inlethFlow = 0.0;
            double inletMassflow = 0.0;
            foreach (HXStream stream in mInletStreams)
            {
                // For dome-free fluids, only the saturation temperature is set, equal to the
                // stream temperature. Other fluids rebuild the stream from the tube inlet state.
                if (noSaturationDome)
                {
                    stream.StreamState.SaturationTemperature = stream.StreamState.Temperature;
                }
                else
                {
                    double p = Tubes[stream.TubeNumber].RInlet.P;
                    double h = Tubes[stream.TubeNumber].RInlet.h;
                    double t = Tubes[stream.TubeNumber].RInlet.T;
                    double q = Tubes[stream.TubeNumber].RInlet.q;
                    double satT = 0.0;
                    double satDelta = 0.0;
                    double bubble = 0.0;
                    double dew = 0.0;
                    // Below the critical pressure, the saturation temperature is the dew point for
                    // vapor, the bubble point for liquid and the actual temperature in two-phase.
                    // Above it, the critical temperature is used, and dew and bubble stay at 0.
                    if (p < pCrit)
                    {
                        dew = mBRITERIOProps.Tdew(p, mRefrigerant);
                        bubble = mBRITERIOProps.Tbubble(p, mRefrigerant);
                        if (q >= 1.0)
                            satT = dew;
                        else if (q <= 0.0)
                            satT = bubble;
                        else
                            satT = t;
                    }
                    else
                    {
                        satT = tCrit;
                    }
                    satDelta = HXSolver.GetSaturationDelta(p, t, pCrit, dew, bubble);
                    HXSolver.FillUnspecifiedStreamParamters(stream, p, h, t, q, satT, satDelta);
                }
                // Stream flow is taken from its tube, so stream and tube flows agree.
                stream.StreamState.MassFlowRate = Tubes[stream.TubeNumber].MassflowRate;
                inletPSum += stream.StreamState.Pressure;
                mTotalInletRefrigerantFlow += stream.StreamState.MassFlowRate;
                inletTSum += stream.StreamState.Temperature;
                inlethFlow += stream.StreamState.Enthalpy * stream.StreamState.MassFlowRate;
                inletMassflow += stream.StreamState.MassFlowRate;
            }
            // Inlet pressure and temperature are plain means over streams, while enthalpy is
            // mass-weighted. Example: 1.0 and 0.5 kg/s at 250 and 280 kJ/kg mix to (250 + 140) /
            // 1.5 = 260 kJ/kg. Quality follows from the averaged pressure and enthalpy.
            avgInletP = inletPSum / mInletStreams.Count;
            mAvgRefrigerantInh = inlethFlow / inletMassflow;
            mAvgRefrigerantInletP = avgInletP;
            mAvgRefrigerantInx = mBRITERIOProps.xPh(mAvgRefrigerantInletP, mAvgRefrigerantInh, mRefrigerant);
            mAvgRefrigerantInletT = inletTSum / mInletStreams.Count;

            Refrigerant[] tubeFluids = null;
            // With more than one tube fluid, each outlet stream uses the fluid of its own tube for
            // its saturation values.
            if (mHXData.FlowData.RefrigerantCount > 1)
            {
                tubeFluids = mHXData.FlowData.GetTubeSideFluids();
            }
            foreach (HXStream stream in mOutletStreams)
            {
                stream.StreamState.Pressure = Tubes[stream.TubeNumber].ROutlet.P;
                outletP = Tubes[stream.TubeNumber].ROutlet.P;
                stream.StreamState.MassFlowRate = Tubes[stream.TubeNumber].MassflowRate;
                stream.StreamState.Temperature = Tubes[stream.TubeNumber].ROutlet.T;
                outletT = stream.StreamState.Temperature;
                stream.StreamState.MassFraction = Tubes[stream.TubeNumber].ROutlet.X;
                stream.StreamState.Quality = Tubes[stream.TubeNumber].ROutlet.q;
                Refrigerant fluid = tubeFluids != null ? tubeFluids[stream.TubeNumber] : mRefrigerant;
                // For a dome-free fluid, the critical temperature of R101_R718 stands in for both
                // dew and bubble points, and pCrit is overwritten with its critical pressure.
                if (BRITERIOProps.IsGlycol(fluid) || BRITERIOProps.IsUserRefrigerant(fluid) || fluid == Refrigerant.R114_Air)
                {
                    pCrit = mBRITERIOProps.Pc(Refrigerant.R101_R718);
                    tDew = mBRITERIOProps.Tc(Refrigerant.R101_R718);
                    stream.StreamState.SaturationDelta = HXSolver.GetSaturationDelta(outletP, outletT, pCrit, tDew, tDew);
                }
                else
                {
                    // At or above the critical pressure, dew and bubble both become the fluid's
                    // critical temperature.
                    if (outletP < pCrit)
                    {
                        tDew = mBRITERIOProps.Tdew(outletP, fluid);
                        tBubble = mBRITERIOProps.Tbubble(outletP, fluid);
                    }
                    else
                    {
                        tDew = mBRITERIOProps.Tc(fluid);
                        tBubble = tDew;
                    }
                    stream.StreamState.SaturationDelta = HXSolver.GetSaturationDelta(outletP, outletT, pCrit, tDew, tBubble);
                    // The reported saturation temperature is the bubble point.
                    stream.StreamState.SaturationTemperature = tBubble;
                }
                outletPSum += stream.StreamState.Pressure;
                outletMassflow += stream.StreamState.MassFlowRate;
                outlethFlow += Tubes[stream.TubeNumber].ROutlet.h * stream.StreamState.MassFlowRate;
                outletTFlow += Tubes[stream.TubeNumber].ROutlet.T * stream.StreamState.MassFlowRate;
            }
            // Outlet pressure is a plain mean; temperature and enthalpy are mass-weighted.
            avgOutletP = outletPSum / mOutletStreams.Count;
            avgOutletT = outletTFlow / outletMassflow;
            mAvgRefrigerantOutP = avgOutletP;
            avgOutleth = outlethFlow / outletMassflow;
            mAvgRefrigerantOuth = avgOutleth;
            mAvgRDP = avgInletP - avgOutletP;

            // Dome-free fluids report quality -1 and use the averaged temperature directly.
            if (noSaturationDome)
            {
                mAvgRefrigerantOutT = avgOutletT;
                mAvgRefrigerantOutx = -1.0;
                mOverallOutletSatDelta = HXSolver.GetSaturationDelta(avgOutletP, avgOutletT, pCrit, tCrit, tCrit);
                outletSatT = avgOutletT;
                inletSatT = mAvgRefrigerantInletT;
            }
            else
            {
                double flashT = 0.0;
                double flashQ = 0.0;
                double flashRho = 0.0;
                // Other fluids flash the mixed outlet pressure and enthalpy to get temperature and
                // quality.
                mBRITERIOProps.PhFlash(avgOutletP, avgOutleth, ref flashT, ref flashRho, ref flashQ, mRefrigerant);
                mAvgRefrigerantOutT = flashT;
                mAvgRefrigerantOutx = flashQ;
                if (avgOutletP < pCrit)
                {
                    tDew = mBRITERIOProps.Tdew(avgOutletP, mRefrigerant);
                    tBubble = mBRITERIOProps.Tbubble(avgOutletP, mRefrigerant);
                    outletSatT = tBubble;
                }
                else
                {
                    outletSatT = flashT;
                }
                // The saturation drop compares bubble points at the inlet and outlet pressures.
                // Above the critical pressure, each is replaced by an actual temperature.
                if (mAvgRefrigerantInletP < pCrit)
                {
                    inletSatT = mBRITERIOProps.Tbubble(mAvgRefrigerantInletP, mRefrigerant);
                }
                else
                {
                    inletSatT = mAvgRefrigerantInletT;
                }
                mOverallOutletSatDelta = HXSolver.GetSaturationDelta(avgOutletP, flashT, pCrit, tDew, tBubble);
            }
            // Example: bubble points of 280 K at the inlet and 278.5 K at the outlet give a drop
            // of 1.5 K.
            mAvgRefSatTemperatureDrop = Math.Abs(inletSatT - outletSatT);

            //Mix the air leaving the tubes that have no (or only partial) downstream tube.
            double humidityFlow = 0.0;
            double airMassflow = 0.0;
            double enthalpyFlow = 0.0;
            for (int i = 1; i <= NTubes; i++)
            {
                // A tube channel with no downstream channel (2i - 1 above, 2i below) adds its full
                // port 1 inlet flow, weighted by the last port's outlet humidity ratio and
                // enthalpy.
                if (Tubes[i].IsActive && (!mAirdownsTube.ContainsKey(i * 2 - 1) || !mAirdownsTube.ContainsKey(i * 2)))
                {
                    for (int j = 1; j <= Tubes[i].NSegments; j++)
                    {
                        int lastPort = Tubes[i].Segments[1].Ports.Count - 1;
                        if (!mAirdownsTube.ContainsKey(i * 2 - 1))
                        {
                            airMassflow += Tubes[i].Segments[j].Ports[1].AirTopIn.MassFlowRateAir;
                            humidityFlow += Tubes[i].Segments[j].Ports[1].AirTopIn.MassFlowRateAir * Tubes[i].Segments[j].Ports[lastPort].AirTopOut.HR;
                            enthalpyFlow += Tubes[i].Segments[j].Ports[1].AirTopIn.MassFlowRateAir * Tubes[i].Segments[j].Ports[lastPort].AirTopOut.h;
                        }
                        if (!mAirdownsTube.ContainsKey(i * 2))
                        {
                            airMassflow += Tubes[i].Segments[j].Ports[1].AirBottomIn.MassFlowRateAir;
                            humidityFlow += Tubes[i].Segments[j].Ports[1].AirBottomIn.MassFlowRateAir * Tubes[i].Segments[j].Ports[lastPort].AirBottomOut.HR;
                            enthalpyFlow += Tubes[i].Segments[j].Ports[1].AirBottomIn.MassFlowRateAir * Tubes[i].Segments[j].Ports[lastPort].AirBottomOut.h;
                        }
                    }
                    // Skips the partial-coverage step below when neither channel has a downstream tube.
                    if (!mAirdownsTube.ContainsKey(i * 2 - 1) && !mAirdownsTube.ContainsKey(i * 2))
                        continue;
                }
                // Channels with downstream neighbours add only their uncovered fraction: 0.6
                // covered leaves 0.4 of the flow and of its humidity and enthalpy flux.
                if (Tubes[i].IsActive)
                {
                    double covered = 0.0;
                    if (mAirdownsTube.ContainsKey(i * 2 - 1))
                    {
                        foreach (int downTube in mAirdownsTube[i * 2 - 1].Keys)
                        {
                            covered += mAirdownsTube[i * 2 - 1][downTube];
                        }
                        // Coverage of 0.999999 or more counts as fully covered and adds nothing.
                        if (covered < 0.999999)
                        {
                            for (int j = 1; j <= Tubes[i].NSegments; j++)
                            {
                                int lastPort = Tubes[i].Segments[1].Ports.Count - 1;
                                airMassflow += Tubes[i].Segments[j].Ports[1].AirTopIn.MassFlowRateAir * (1.0 - covered);
                                humidityFlow += Tubes[i].Segments[j].Ports[1].AirTopIn.MassFlowRateAir * Tubes[i].Segments[j].Ports[lastPort].AirTopOut.HR * (1.0 - covered);
                                enthalpyFlow += Tubes[i].Segments[j].Ports[1].AirTopIn.MassFlowRateAir * Tubes[i].Segments[j].Ports[lastPort].AirTopOut.h * (1.0 - covered);
                            }
                        }
                    }
                    if (mAirdownsTube.ContainsKey(i * 2))
                    {
                        covered = 0.0;
                        foreach (int downTube in mAirdownsTube[i * 2].Keys)
                        {
                            covered += mAirdownsTube[i * 2][downTube];
                        }
                        if (covered < 0.999999)
                        {
                            for (int j = 1; j <= Tubes[i].NSegments; j++)
                            {
                                int lastPort = Tubes[i].Segments[1].Ports.Count - 1;
                                airMassflow += Tubes[i].Segments[j].Ports[1].AirBottomIn.MassFlowRateAir * (1.0 - covered);
                                humidityFlow += Tubes[i].Segments[j].Ports[1].AirBottomIn.MassFlowRateAir * Tubes[i].Segments[j].Ports[lastPort].AirBottomOut.HR * (1.0 - covered);
                                enthalpyFlow += Tubes[i].Segments[j].Ports[1].AirBottomIn.MassFlowRateAir * Tubes[i].Segments[j].Ports[lastPort].AirBottomOut.h * (1.0 - covered);
                            }
                        }
                    }
                }
            }

            // Mixed outlet air is flux divided by flow; zero air flow gives NaN.
            double humidityRatio = humidityFlow / airMassflow;
            mAvgAirOuth = enthalpyFlow / airMassflow;
            if (mHXData.FlowData.ShellSideFluid == (int)Refrigerant.R114_Air)
            {
                // For air, temperature is recovered from the mixed enthalpy with h = 1006 T +
                // W(2501000 + 1805 T), h in J/kg and T in °C, then shifted to kelvin. Example:
                // 50000 J/kg and W = 0.01 give 24.99 / 1.02405 = 24.40 °C, or 297.55 K.
                mAvgAirOutT = 273.15 + (mAvgAirOuth / 1000.0 - 2501.0 * humidityRatio) / (1.006 + 1.805 * humidityRatio);
                mAvgAirOutRH = mAirProps.RH_TPW(mAvgAirOutT, mHXData.AirSideData.Pressure, humidityRatio, UnitSystem.SI);
                mAvgAirOutWB = mAirProps.Tw_TPRH(mAvgAirOutT, mHXData.AirSideData.Pressure, mAvgAirOutRH, UnitSystem.SI);
            }
            else if (mHXData.FlowData.ShellSideFluid == (int)Refrigerant.R103_Water || mHXData.FlowData.ShellSideFluid == (int)Refrigerant.R83_EthyleneGlycol_50percent)
            {
                // For water or glycol, outlet temperature comes from REFPROP at the inlet pressure
                // minus the air pressure drop. RH is copied from the first port, and wet bulb is
                // set to the temperature.
                double outletPressure = mHXData.AirSideData.Pressure - mAirDP;
                mAvgAirOutRH = Tubes[1].Segments[1].Ports[1].AirTopIn.RH;
                // The library is restored in finally, so a failed lookup does not leave the shared
                // property object on REFPROP.
                LibraryName savedLibrary = mBRITERIOProps.Library;
                mBRITERIOProps.Library = LibraryName.REFPROP;
                try
                {
                    mAvgAirOutT = mBRITERIOProps.TPh(outletPressure, mAvgAirOuth, (Refrigerant)mHXData.FlowData.ShellSideFluid);
                }
                finally
                {
                    mBRITERIOProps.Library = savedLibrary;
                }
                mAvgAirOutWB = mAvgAirOutT;
            }
            else
            {
                // Matches the three secondary fluids that AssignStreams accepts.
                throw new ApplicationException("This secondary fluid is not supported.");
            }

            //Header averaged refrigerant states.
            int outletHeaders = 0;
            int inletHeaders = 0;
            double outletHeaderP = 0.0;
            double outletHeaderhFlow = 0.0;
            double outletHeaderMassflow = 0.0;
            double inletHeaderP = 0.0;
            double inletHeaderhFlow = 0.0;
            double inletHeaderMassflow = 0.0;
            double outletHeaderT = 0.0;
            // Header averages replace the stream-based inlet enthalpy, inlet and outlet pressure,
            // outlet enthalpy, pressure drop, outlet temperature and quality. Inlet temperature,
            // inlet quality and the saturation values keep their stream-based values. Pressures
            // are plain means and enthalpies are mass-weighted; with no inlet or outlet header
            // they come out NaN.
            foreach (HXHeader header in mHXData.Headers)
            {
                if (header.HeaderType == HXTubeEndHeaderType.Inlet)
                {
                    inletHeaders++;
                    inletHeaderP += header.StreamState.Pressure;
                    inletHeaderhFlow += header.StreamState.Enthalpy * header.StreamState.MassFlowRate;
                    inletHeaderMassflow += header.StreamState.MassFlowRate;
                }
                else if (header.HeaderType == HXTubeEndHeaderType.Outlet)
                {
                    outletHeaders++;
                    outletHeaderP += header.StreamState.Pressure;
                    outletHeaderhFlow += header.StreamState.Enthalpy * header.StreamState.MassFlowRate;
                    outletHeaderMassflow += header.StreamState.MassFlowRate;
                    outletHeaderT += header.StreamState.Temperature;
                }
            }
            mAvgRefrigerantInh = inletHeaderhFlow / inletHeaderMassflow;
            mAvgRefrigerantInletP = inletHeaderP / inletHeaders;
            mAvgRefrigerantOutP = outletHeaderP / outletHeaders;
            mAvgRefrigerantOuth = outletHeaderhFlow / outletHeaderMassflow;
            mAvgRDP = mAvgRefrigerantInletP - mAvgRefrigerantOutP;

            double headerT = 0.0;
            double headerRho = 0.0;
            double headerQ = 0.0;
            double headerExtra = 0.0;
            // Only glycols and user refrigerants skip the flash here, so air on the tube side is
            // flashed, unlike above.
            if (BRITERIOProps.IsGlycol(mRefrigerant) || BRITERIOProps.IsUserRefrigerant(mRefrigerant))
            {
                mAvgRefrigerantOutT = outletHeaderT / outletHeaders;
                mAvgRefrigerantOutx = -1.0;
            }
            else
            {
                HXFluidPropertiesHelper.PhFlash(mBRITERIOProps, mAvgRefrigerantOutP, mAvgRefrigerantOuth, ref headerT, ref headerRho, ref headerQ, ref headerExtra, mRefrigerant);
                mAvgRefrigerantOutT = headerT;
                mAvgRefrigerantOutx = headerQ;
            }
            // Header charges are computed last, from the tube inlet and outlet states.
            CalculateAllHeadersCharge();
        }
        #endregion


    }
}
