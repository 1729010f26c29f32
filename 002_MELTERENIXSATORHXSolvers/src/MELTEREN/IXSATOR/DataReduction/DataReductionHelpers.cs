using System;
using System.Collections.Generic;
using System.Linq;
using HXDataNamespace = MELTEREN.IXSATOR.HXData;
using MELTEREN.IXSATOR.HXSolvers;
using MELTEREN.FenreRix;
using MELTEREN.FenreRix.NLSolvers;
using MELTEREN.Fluids;
using MELTEREN.HX;
using MELTEREN.Units;

namespace MELTEREN.IXSATOR.DataReduction
{
    public class HXCorrelationsSolverDataInput
    {
        public string FileName;
        HXCorrelationsSolverDataPoint[] mPoints;

        public HXCorrelationsSolverDataPoint[] GetDataPoints()
        {
            return mPoints;
        }
        public void SetDataPoints(HXCorrelationsSolverDataPoint[] pts)
        {
            mPoints = pts;
        }
    }
    //Stores the data in a "test point"
    public class HXCorrelationsSolverDataPoint
    {
        public readonly HXStreamState RefrigerantInletState = new HXStreamState();
        public readonly HXStreamState RefrigerantOutletState = new HXStreamState();
        public readonly Dictionary<string, double> NamedProperties = new Dictionary<string, double>();
        public double AInletT;
        public double AInletP;
        public double AInletRH;
        public double AOutletT;
        public double AOutletP;
        public double AOutletRH;
        public double AvgRDP;
        public double AvgADP;
        public double AirVolumeFlowRate;
        public double Residual;

        public HXDataReductionHeatLoad TargetHeatLoadType;
    }
    //This class solves for the HTC/DP factors. 
    public class HXCorrelationsSolver
    {
        HXData mPrivateHXData; //Copy of hxdata used on a private solver
        IHXSolver mPrivateHXSolver; //The private solver
        
        //The heat load to match
        double mPrivateHeatLoad;        
        //Account for some possible situations where we want to adjust the heat transfer coefficient prior to iterating the heat load
        double mPrivateBaseHTC;
        //Measured DP on the air side
        double mPrivateMeasuredAirDP;

        HXCoilResults mPrivateLastResult;
        HXUpdateDelegate del_Update;
        HXCancelDelegate del_Cancel;

        public void SetSolverDelegates(HXUpdateDelegate UpdateDel, HXCancelDelegate CancelDel)
        {
            del_Update = UpdateDel;
            del_Cancel = CancelDel;
        }

        /// <summary>
        /// Solves for the air side HTC factor of every data point so that the calculated
        /// heat load matches the measured heat load.
        /// </summary>
        /// <param name="hxData">Base heat exchanger data</param>
        /// <param name="dataPoints">The measured data points</param>
        /// <param name="results">The result of each point</param>
        /// <param name="parallelCoilCount">Number of coils sharing the measured air flow</param>
        /// <param name="message">A message if the solution failed</param>
        /// <returns>False if no data was supplied, the heat exchanger type is not supported, a property calculation failed or a point could not be solved.</returns>
        public bool SolveForAirHTCDPFactors(HXData hxData, HXCorrelationsSolverDataPoint[] dataPoints,
                                            HXCoilResults[] results, int parallelCoilCount, ref string message)
        {
            // Returns false before anything is solved when there are no points, so results is left
            // untouched.
            if (dataPoints == null || dataPoints.Length <= 0)
            {
                message = "No data supplied";
                return false;
            }
            if (hxData.HXType != HeatExchangerType.TubeFin &&
                hxData.HXType != HeatExchangerType.MicroChannel &&
                hxData.HXType != HeatExchangerType.WireFinTube)
            {
                message = "This type of heat exchanger is not supported.";
                return false;
            }

            double[] avgHeatLoads = new double[dataPoints.Length];
            BRITERIOProps props = new BRITERIOProps();
            props.Initialize(hxData.LibraryPaths.PropertyLibraryPath, hxData.LibraryPaths.PropertyLibraryDataPath);
            CAIRITF air = new CAIRITF();
            double airSideHeatLoad = 0;
            double refSideHeatLoad = 0;
            Refrigerant refrigerant = (Refrigerant)hxData.FlowData.TubeSideFluid;
            double streamValue1 = 0;
            double streamValue2 = 0;
            double streamValue3 = 0;
            double inletEnthalpy = 0;
            double outletEnthalpy = 0;
            double airDensity = 0;
            string pointMessage = "";

            for (int x = 0; x < dataPoints.Length; x++)
            {
                try
                {
                    //Refrigerant side heat load
                    if (BRITERIOProps.IsGlycol(refrigerant) || BRITERIOProps.IsUserRefrigerant(refrigerant))
                    {
                        double inletT = dataPoints[x].RefrigerantInletState.Temperature;
                        double outletT = dataPoints[x].RefrigerantOutletState.Temperature;
                        double inletP = dataPoints[x].RefrigerantInletState.Pressure;
                        double prop1 = 0;
                        double prop2 = 0;
                        double specificHeat = 0;
                        double prop6 = 0;
                        double prop4 = 0;
                        double prop5 = 0;
                        HXFluidPropertiesHelper.CalculatePTProperties(props, refrigerant, inletP, inletT, ref prop1, ref prop2, ref specificHeat, ref prop4, ref prop5, ref prop6);
                        refSideHeatLoad = Math.Abs(dataPoints[x].RefrigerantInletState.MassFlowRate * (outletT - inletT) * specificHeat);
                    }
                    else
                    {
                        HXSolver.GetInletStreamProperties(dataPoints[x].RefrigerantInletState, props, refrigerant, ref streamValue1, ref streamValue2, ref streamValue3, ref inletEnthalpy);
                        HXSolver.GetInletStreamProperties(dataPoints[x].RefrigerantOutletState, props, refrigerant, ref streamValue1, ref streamValue2, ref streamValue3, ref outletEnthalpy);
                        refSideHeatLoad = Math.Abs(dataPoints[x].RefrigerantInletState.MassFlowRate * (outletEnthalpy - inletEnthalpy));
                    }

                    //Air side heat load
                    double humidityRatio = air.W_TPRH(dataPoints[x].AInletT, dataPoints[x].AInletP, dataPoints[x].AInletRH, UnitSystem.SI);
                    airDensity = air.rho_TPRH(dataPoints[x].AInletT, dataPoints[x].AInletP, dataPoints[x].AInletRH, UnitSystem.SI);
                    // Moist air enthalpy in J/kg from the Celsius temperature. For example, 25 C
                    // with W = 0.01 gives (25 * 1.024 + 25.01) * 1000 = 50610 J/kg.
                    inletEnthalpy = ((dataPoints[x].AInletT - 273.15) * (1.006 + 1.805 * humidityRatio) + 2501 * humidityRatio) * 1000;
                    // The outlet uses the inlet humidity ratio, so any moisture change across the
                    // coil is left out of the air side load.
                    outletEnthalpy = ((dataPoints[x].AOutletT - 273.15) * (1.006 + 1.805 * humidityRatio) + 2501 * humidityRatio) * 1000;
                    // Volume flow times inlet density gives the mass flow. Abs keeps the load
                    // positive for both heating and cooling tests.
                    airSideHeatLoad = Math.Abs(dataPoints[x].AirVolumeFlowRate * airDensity * (outletEnthalpy - inletEnthalpy));
                    // The measured air flow is shared by the parallel coils, so each coil takes an
                    // equal share. A count of zero gives an infinite load.
                    airSideHeatLoad /= parallelCoilCount;

                    avgHeatLoads[x] = (refSideHeatLoad + airSideHeatLoad) * 0.5;

                    double targetHeatLoad = 0;
                    // A heat load type not listed here leaves the target at zero.
                    switch (dataPoints[x].TargetHeatLoadType)
                    {
                        case HXDataReductionHeatLoad.UseAverage:
                            targetHeatLoad = avgHeatLoads[x];
                            break;
                        case HXDataReductionHeatLoad.UseAirSide:
                            targetHeatLoad = airSideHeatLoad;
                            break;
                        case HXDataReductionHeatLoad.UseRefrigerantSide:
                            targetHeatLoad = refSideHeatLoad;
                            break;
                    }
                    // A point that cannot be solved stops the whole run. Its result holds whichever
                    // coil result was last produced, and later entries in results are left as they were.
                    if (!SolveForBracketedAirHTCDPFactors(hxData, dataPoints[x], targetHeatLoad, out results[x], ref pointMessage))
                    {
                        message = "Data point " + (x + 1) + " could not be solved. " + pointMessage;
                        return false;
                    }
                }
                catch (BRITERIOPropsException ex)
                {
                    // A property failure stops the whole run. Later entries in results are left as
                    // they were.
                    results[x] = new HXCoilResults(ex.ErrorCode, ex.Message);
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Solves for the air side HTC factor of a single data point by first bracketing
        /// the factor and then using Brent's method to match the heat load.
        /// </summary>
        /// <param name="hxData">Base heat exchanger data</param>
        /// <param name="dataPoint">The individual data point</param>
        /// <param name="avgHeatLoad">The heat load to match</param>
        /// <param name="result">The result of this point</param>
        /// <param name="message">A message if the solution failed</param>
        /// <returns>True if a bracket was found and the point was solved.</returns>
        private bool SolveForBracketedAirHTCDPFactors(HXData hxData,
                                            HXCorrelationsSolverDataPoint dataPoint,
                                            double avgHeatLoad, out HXCoilResults result,
                                            ref string message)
        {
            // Works on a clone so the point's inlet states and the constant correlations set
            // during iteration do not change the caller's data.
            HXData privateHXData = (HXData)hxData.Clone();
            privateHXData.SetTotalInletStreamState(dataPoint.RefrigerantInletState);
            privateHXData.AirSideData.SetInletState(dataPoint.AInletT, dataPoint.AInletP, dataPoint.AInletRH);
            privateHXData.AirSideData.FlowConfiguration.SetAirFlowRate(AirFlowRateType.UseFixedValue, hxData.AirSideData.FlowConfiguration.AirVelocityDistribution, dataPoint.AirVolumeFlowRate, privateHXData.AirSideDimensions);
            // The second call overrides the first with a uniform velocity distribution, so the
            // caller's distribution has no effect on the fitted point.
            privateHXData.AirSideData.FlowConfiguration.SetAirFlowRate(AirFlowRateType.UseFixedValue, AirVelocityDistribution.Uniform, dataPoint.AirVolumeFlowRate, privateHXData.AirSideDimensions);
            privateHXData.AirSideData.UpdateVelocities(privateHXData.AirSideDimensions);

            IHXSolver privateSolver = null;
            if (hxData.HXType == HeatExchangerType.TubeFin)
            {
                privateSolver = new HXFTFSolver();
            }
            else if (hxData.HXType == HeatExchangerType.MicroChannel)
            {
                privateSolver = new HXFMCSolver();
            }
            else if (hxData.HXType == HeatExchangerType.WireFinTube)
            {
                privateSolver = new HXFWTSolver();
            }

            //Update the JTA properties
            if (!privateHXData.CreateJTA(ref message))
            {
                result = new HXCoilResults(-999, "Failed to create JTA : " + message);
                return false;
            }

            //First solution with the base correlations gives the starting HTC
            privateSolver.SetCoilInputs(privateHXData);
            privateSolver.SetUpdateDelegates(this.del_Update, this.del_Cancel);
            // Base correlations give the starting HTC. Every trial factor in the bracket search
            // and in Brent's method multiplies this value.
            HXCoilResults primaryResult = (HXCoilResults)privateSolver.Run();

            result = primaryResult;
            if (!primaryResult.Success())
            {
                return false;
            }

            double avgHTC = primaryResult.OverallResults.AvgAHTC;
            double avgDP = primaryResult.OverallResults.AvgADP;

            // EvaluateHLResidual reads these fields instead of taking arguments, so they must be
            // set before any bracket or Brent call. This also means one instance cannot solve two
            // points at once.
            mPrivateHXData = privateHXData;
            mPrivateHXSolver = privateSolver;
            mPrivateHeatLoad = avgHeatLoad;
            mPrivateMeasuredAirDP = dataPoint.AvgADP;
            mPrivateBaseHTC = avgHTC;

            NLSCompResult bracketResult = NLSCompResult.Success;
            NL1DSolvers solver1D = new NL1DSolvers();
            double[] AHTCBracket = new double[2];
            //Search upwards if the heat load is too low, downwards if it is too high
            if (primaryResult.OverallResults.HeatLoad < avgHeatLoad)
            {
                bracketResult = FindBracket(AHTCBracket, true);
            }
            else if (primaryResult.OverallResults.HeatLoad > avgHeatLoad)
            {
                bracketResult = FindBracket(AHTCBracket, false);
            }
            else
            {
                mPrivateLastResult = primaryResult;
            }

            // Starts from the midpoint of the bracket. Brent stops at 0.001 on both the relative
            // heat load residual and the factor.
            double AHTCSolveResult = (AHTCBracket[0] + AHTCBracket[1]) / 2;
            solver1D.SetTOLF(0.001);
            solver1D.SetTOLX(0.001);
            // Brent runs even when FindBracket failed. In that case its outcome is thrown away and
            // false is returned.
            solver1D.SolveBrent(AHTCBracket[0], AHTCBracket[1], ref AHTCSolveResult, this.EvaluateHLResidual);

            if (bracketResult == NLSCompResult.Success)
            {
                // Relative residual taken from the last coil run. For example, a target of 1000 W
                // and a calculated 990 W give 0.01.
                dataPoint.Residual = (avgHeatLoad - mPrivateLastResult.OverallResults.HeatLoad) / avgHeatLoad;
                result = mPrivateLastResult;
                return true;
            }
            return false;
        }

        /// <summary>
        /// This function finds a bracket for the lower limit of the air HTC. This 
        /// is used to adjust quickly, but is rarely, if ever, used. Left in for legacy reasons.
        /// </summary>
        private NLSCompResult FindAirHTCBracket(ref double startAirHTC, bool goHigher)
        {
            NLSCompResult retVal = NLSCompResult.Success;

            double[] bracketFunctions = new double[1];
            bool keepGoing = true;
            int multiples = 10;
            double increment = 0.1;
            if (!goHigher)
            {
                increment = -0.1;
            }

            int iters = 0;
            while (keepGoing)
            {
                iters++;
                double[] guess = new double[1];
                guess[0] = 1 + iters * increment;
                NLSCompResult res = EvaluateHLResidual(1, 1, guess, bracketFunctions);
                if (res != NLSCompResult.Success)
                {
                    return res;
                }
                if (bracketFunctions[0] < 0.001 || iters == multiples)
                {
                    keepGoing = false;
                    break;
                }
            }
            return retVal;
        }



        /// <summary>
        /// Starts at factor 1 and doubles it, or halves it, until the residual changes sign, trying
        /// at most 50 times. For an upward search the bracket is [previous, current], for example
        /// [4, 8]. For a downward search it is [current, previous].
        /// </summary>
        private NLSCompResult FindBracket(double[] X, bool goHigher)
        {
            int maxIters = 50;
            int iters = 0;
            double[] F = new double[1];
            double oldX = 0;
            double newX = 1;
            bool flag0 = true;
            bool found = false;
            while (flag0)
            {
                iters++;
                // The status of each evaluation is ignored, so a failed coil run leaves F with its
                // previous value.
                EvaluateHLResidual(1, 1, new double[] { newX }, F);
                // The residual is (target - calculated) / target. Upward it turns negative once
                // the calculated load exceeds the target, and downward the reverse.
                if ((goHigher && F[0] < 0) || (!goHigher && F[0] > 0))
                {
                    flag0 = false;
                    found = true;
                    break;
                }
                else if (iters == maxIters)
                {
                    flag0 = false;
                    break;
                }
                oldX = newX;
                //Double or halve the factor until the residual changes sign
                if (goHigher)
                {
                    newX *= 2;
                }
                else
                {
                    newX *= 0.5;
                }
            }
            if (goHigher)
            {
                X[0] = oldX;
                X[1] = newX;
            }
            else
            {
                X[0] = newX;
                X[1] = oldX;
            }
            //Set a result
            NLSCompResult retVal = NLSCompResult.Success;
            if (found == false)
            {
                retVal = NLSCompResult.ExternalError;
            }
            return retVal;
        }

        private NLSCompResult EvaluateHLResidual2(int m, int n, double[] X, double[] F)
        {
            // Sets the same constants as EvaluateFixedHTCDP but does not call SetCoilInputs before
            // running.
            mPrivateHXData.HTCData.SetAValues(HXCorrelationTypes.Constant, 0, 1.0, X[0] * mPrivateBaseHTC);
            mPrivateHXData.DPData.SetAValues(HXCorrelationTypes.Constant, 0, 1.0, mPrivateMeasuredAirDP);
            HXCoilResults result = (HXCoilResults)mPrivateHXSolver.Run();
            mPrivateLastResult = result;
            if (!result.Success())
            {
                return NLSCompResult.Error;
            }
            double qCalc = result.OverallResults.HeatLoad;
            F[0] = (mPrivateHeatLoad - result.OverallResults.HeatLoad) / mPrivateHeatLoad;
            return NLSCompResult.Success;
        }


        private bool SolveForAirHTCDPFactors(HXData hxData,
                                            HXCorrelationsSolverDataPoint dataPoint,
                                            double avgHeatLoad, out HXCoilResults result,
                                            ref string message)
        {
            HXData privateHXData = (HXData)hxData.Clone();
            privateHXData.SetTotalInletStreamState(dataPoint.RefrigerantInletState);
            privateHXData.AirSideData.SetInletState(dataPoint.AInletT, dataPoint.AInletP, dataPoint.AInletRH);
            privateHXData.AirSideData.FlowConfiguration.SetAirFlowRate(AirFlowRateType.UseFixedValue, hxData.AirSideData.FlowConfiguration.AirVelocityDistribution, dataPoint.AirVolumeFlowRate, privateHXData.AirSideDimensions);
            privateHXData.AirSideData.UpdateVelocities(privateHXData.AirSideDimensions);

            IHXSolver privateSolver = null;
            if (hxData.HXType == HeatExchangerType.TubeFin)
            {
                privateSolver = new HXFTFSolver();
            }
            else if (hxData.HXType == HeatExchangerType.MicroChannel)
            {
                privateSolver = new HXFMCSolver();
            }
            else if (hxData.HXType == HeatExchangerType.WireFinTube)
            {
                privateSolver = new HXFWTSolver();
            }

            //Update the JTA properties
            if (!privateHXData.CreateJTA(ref message))
            {
                result = new HXCoilResults(-999, "Failed to create JTA : " + message);
                return false;
            }

            //This is the first attempt to solve, just get the heat load and the resulting DP and average HTC
            //Using this HTC, we then start iterating to balance the heat load by factoring the HTC values
            privateSolver.SetCoilInputs(privateHXData);
            HXCoilResults primaryResult = (HXCoilResults)privateSolver.Run();

            result = primaryResult;
            if (!primaryResult.Success())
            {
                return false;
            }

            double avgHTC = primaryResult.OverallResults.AvgAHTC;
            double avgDP = primaryResult.OverallResults.AvgADP;

            //Now solve for the factors using FenreRix
            mPrivateHXData = privateHXData;
            mPrivateHXSolver = privateSolver;
            mPrivateHeatLoad = avgHeatLoad;
            // The base HTC is divided by 1.5, so Newton's starting factor of 1 begins a third
            // below the base correlation result.
            mPrivateBaseHTC = avgHTC / 1.5;

            Newton newton = new Newton();
            newton.SetMaxIterations(50);
            newton.SetTOLF(0.0001);

            NLSCompResult nResult = newton.Solve(1, new double[] { 1 }, this.EvaluateHLResidual, this.Jacobian);

            if (nResult != NLSCompResult.Success)
            {
                // The result from the last evaluation is returned whether or not Newton converged.
                result = mPrivateLastResult;
                return false;
            }
            result = mPrivateLastResult;
            return true;
        }
        private NLSCompResult Jacobian(int nVar, int nfuncs, double[] x, double epsFuncEval, double[] fvec,
            FEvaluation funcEval, double[,] fdjac)
        {
            double epsmch = Machine.MACHEPS();
            double eps = Math.Sqrt(Math.Max(epsFuncEval, epsmch));
            // This overrides the computed step, so every derivative uses a fixed 1% relative step.
            eps = 0.01;

            //Evaluate the gradient via finite difference
            double xval;
            double delta;
            double[] ftemp = new double[nVar];
            NLSCompResult ok = NLSCompResult.Success;
            for (int j = 0; j < nVar; j++)
            {
                xval = x[j];
                delta = eps * Math.Abs(x[j]);
                // When x is zero, an absolute step of eps is used so the division stays finite.
                if (delta == 0d)
                {
                    delta = eps;
                }
                x[j] = xval + delta;
                ok = funcEval(nVar, nVar, x, ftemp);
                // Only ExternalError stops the difference. With any other failure, ftemp keeps its
                // earlier values.
                if (ok == NLSCompResult.ExternalError)
                {
                    return ok;
                }
                // Restores x so the solver's own vector is unchanged after the perturbed
                // evaluation.
                x[j] = xval;
                for (int i = 0; i < nVar; i++)
                {
                    fdjac[i, j] = (ftemp[i] - fvec[i]) / delta;
                }
            }
            return NLSCompResult.Success;
        }

        //Evaluates the residual for just the heat load
        NLSCompResult EvaluateHLResidual(int m, int n, double[] x, double[] f)
        {
            //Adjust the heat transfer coefficient 
            HXCoilResults result = (HXCoilResults)EvaluateFixedHTCDP(mPrivateHXData, mPrivateHXSolver, x[0] * mPrivateBaseHTC, mPrivateMeasuredAirDP);

            // Stored even on failure, so callers see the last attempted run.
            mPrivateLastResult = result;
            if (!result.Success())
            {
                return NLSCompResult.Error;
            }
            //Calculate the heat load residual            
            f[0] = (mPrivateHeatLoad - result.OverallResults.HeatLoad) / mPrivateHeatLoad;            
            return  NLSCompResult.Success;
        }

        /// <summary>
        /// Solves for a fixed HTC and DP
        /// </summary>
        private static IHXResults EvaluateFixedHTCDP(HXData data,  IHXSolver solver, double fixedHTC, double fixedADP)
        {            
            //Set the fixed HTC and DP values as constant correlations
            data.DPData.SetAValues(HXCorrelationTypes.Constant, 0, 1.0, fixedADP);
            data.HTCData.SetAValues(HXCorrelationTypes.Constant, 0, 1.0, fixedHTC);
            // Inputs are reapplied on every call so the solver picks up the new constants.
            solver.SetCoilInputs(data);
            IHXResults result = solver.Run();
            return result;
        }



    }
}
