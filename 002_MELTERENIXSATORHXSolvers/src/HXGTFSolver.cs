/*
 * Solves a refrigerant network of tubes joined at junctions and couples it to the air side by
 * fractional steps. RunIntermediate builds the exchanger, checks the junction-tube matrix JTA, and
 * sets up geometry, air-side coefficients and boundary conditions. Run then repeats a hydraulic
 * step, a refrigerant energy step and an air-side step until both residuals are within tolerance.
 * The hydraulic step is a damped Newton method on the junction pressures in mgsolPressure, which
 * it drives until each junction's inflow equals its outflow. The energy step carries enthalpy from
 * the inlet tubes through the junctions by mass-weighted mixing. Failures are thrown as
 * exceptions, and Run turns them into negative error codes on the returned result.
 */
#region Using directives

using System;
using System.Threading;
using System.Diagnostics;
using System.Text;
using MELTEREN.IXSATOR.Common;
using MELTEREN.IXSATOR.Correlations;
using MELTEREN.Fluids;
using MELTEREN.Geometry;
using MELTEREN.Utils;

#endregion


namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// GTF Solver Class
    /// Derived from HXTFSolver Class.
    /// </summary>
    public class HXGTFSolver : HXTFSolver
    {
        /// <summary>
        /// Set by Dispose; from then on both Run and RunIntermediate throw ObjectDisposedException.
        /// </summary>
        private bool mDisposed = false;
        /// <summary>
        /// Junction pressures indexed from 1, with index 0 unused. TrackTubeDirection seeds them,
        /// and each accepted Newton step in SolveRefrigerantHydraulic overwrites them, so they
        /// carry over between hydraulic calls.
        /// </summary>
        protected double[] mgsolPressure;
        public HXGTFSolver() : base()
        {

        }

        protected override void Dispose(bool disposing)
        {
            if (!this.mDisposed)
            {
                mDisposed = true;
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds the exchanger and runs the one-time setup that Run needs before iterating. On
        /// success it returns overall results with code 0, and on a JTA failure it returns code
        /// -99.
        /// </summary>
        public override HXCoilResultsOverall RunIntermediate()
        {
            if (this.mDisposed)
            {
                throw new ObjectDisposedException("HXFTFSolver");
            }

            HXCoilResultsOverall wResult = new HXCoilResultsOverall();

            CreateHX();

            // Reallocated on every call, so any junction pressures from an earlier run are
            // discarded and must be seeded again.
            mgsolPressure = new double[NJunctions + 1];

            if (!ValidateJTA())
            {
                 // An invalid JTA is tolerated only when both RunDimensionsOnly and
                 // BypassJTAValidation are set. Otherwise the method returns before any dimensions
                 // or boundary conditions are computed.
                 if (! (mHXData.SolverParameters.RunDimensionsOnly && mHXData.SolverParameters.BypassJTAValidation))
                {
                    wResult.SetError(-99, "Invalid JTA");
                    return (wResult);
                }
            }

            CalculateDimensions();
            CalculateAirSideAverages();
            CalculateBendRadius();
            InitializeAirSide();
            CalculateAirHTCDP();

            UpdateInletBC();
            UpdateOutletBC();

            wResult.SetError(0, "");
            FillOverallResults(wResult);

            return (wResult);
        }

        /// <summary>
        /// Runs the setup, then does fractional-step iterations, then fills the detailed results.
        /// Every outcome is reported through the result's error code instead of being thrown to the
        /// caller.
        /// </summary>
        public override IHXResults Run()
        {

            if (mDisposed)
            {
                throw new ObjectDisposedException("HXFTFSolver");
            }

            double[] wPendingData = new double[2];
            string[] wHeader = { "Iteration", "Air Delta T" };
            double wHT = 0.0;
            double wFriction = 0.0;
            HXCoilResults wResult = new HXCoilResults();
            DateTime wStartTime = DateTime.Now;
            HXCoilResultsOverall wOverallResults;

            try
            {
                wPendingData[0] = 0;
                wPendingData[1] = 0;

                // Sends iteration 0 with a zero residual before setup, so a listener gets the
                // column headers early.
                if (updateHandle != null)
                {
                    updateHandle(wHeader, wPendingData, null);
                }

                wOverallResults = RunIntermediate();
                if (!wOverallResults.Success())
                {
                    wResult.SetError(wOverallResults.ErrorCode, wOverallResults.ErrorMessage);
                    return wResult;
                }
                // The test sits after the body and uses <=, so up to mMaxIter + 1 iterations can
                // run.
                int wIter = 0;
                do
                {
                    wIter++;

                    if (TraceDetails != null)
                    {
                        Trace.WriteLineIf(TraceDetails.TraceInfo, ("HXTFSolver.Run : Begin Fract Step Iteration - " + wIter.ToString()));
                    }

                    // the user wants out?
                    if ((cancelHandle != null) && (cancelHandle()))
                    {
                        throw (new ApplicationException("Execution terminated by the user."));
                    }

                    // A cancel check sits between each pair of steps, so a cancel request throws
                    // ApplicationException and ends up as code -7001.
                    SolveRefrigerantHydraulic();

                    if ((cancelHandle != null) && (cancelHandle()))
                    {
                        throw (new ApplicationException("Execution terminated by the user."));
                    }

                    // Despite its name, this holds the normalised enthalpy-change residual that
                    // SuccessiveRefrigerantSide returns.
                    wFriction = SuccessiveRefrigerantSide();


                    if ((cancelHandle != null) && (cancelHandle()))
                    {
                        throw (new ApplicationException("Execution terminated by the user."));
                    }
                    wHT = SuccessiveAirSide();

                    if (TraceDetails != null)
                    {
                        Trace.WriteLineIf(TraceDetails.TraceInfo, "HXGTFSolver.Run : Successive Air Residual - " + wHT);
                    }

                    wPendingData[0] = wIter;
                    wPendingData[1] = wHT;

                    if (updateHandle != null)
                    {
                        updateHandle(wHeader, wPendingData, null);
                    }

                    if (TraceDetails != null)
                    {
                        Trace.WriteLineIf(TraceDetails.TraceInfo, "HXGTFSolver.Run : End Fract Step Iteration - " + wIter.ToString());
                    }
                    // Convergence needs both conditions at once: the air residual within
                    // mSuccessiveAirTolerance, and the refrigerant residual strictly below
                    // mHydraulicResidualTolerance.
                    if ((Math.Abs(wHT) <= mSuccessiveAirTolerance) && (wFriction < mHydraulicResidualTolerance)) break;

                } while (wIter <= mMaxIter);

                // Writes a warning only; the run still fills results and reports success.
                if ((wIter >= mMaxIter) && (TraceDetails != null))
                {
                    Trace.WriteLineIf(TraceDetails.TraceWarning, "HXFTFSolver.Run : Fractional Step iteration did not converge.");
                }

                // wStartTime is taken before RunIntermediate, so the reported time includes setup
                // as well as the iterations.
                TimeSpan wTTR = DateTime.Now - wStartTime;

                wResult.OverallResults.TimeRequired = wTTR.TotalSeconds;

                UpdateRefrigerantIOStates();

                PopulateResults(wResult);

                wResult.SetError(0, "");
            }
            catch (BRITERIOPropsException wException)
            {

                // Fluid-property failures map to code -8999 with the exception's detailed message.
                Trace.WriteLine(wException.StackTrace);
                wResult.SetError(-8999, wException.GetDetailedMessage());
            }
            catch (ApplicationException wAppException)
            {
                // Covers user cancellation and the solver limit errors thrown in this class, which
                // map to -7001. The message is followed by a newline and, if present, the inner
                // exception's message.
                Trace.WriteLine(wAppException.StackTrace);
                StringBuilder wMessage = new StringBuilder();
                wMessage.Append(wAppException.Message);
                wMessage.Append(Environment.NewLine);
                if (wAppException.InnerException != null)
                {
                    wMessage.Append(wAppException.InnerException.Message);
                }
                wResult.SetError(-7001, wMessage.ToString());
            }
            catch (Exception wException)
            {
                // Any other exception maps to -7999 with its message only.
                Trace.WriteLine(wException.StackTrace);
                wResult.SetError(-7999, wException.Message);
            }


            return wResult;
        }
        /// <summary>
        /// Solves partial·dX1 = res for dX1 by Gaussian elimination with full pivoting, using
        /// 1-based arrays of size NJunctions + 1. For example, partial = [[2,0],[0,4]] and res =
        /// [2,8]: the pivot 4 moves to (1,1), ik becomes [2,1], elimination gives [2,1], and
        /// unpermuting writes dX1 = [1,2].
        /// </summary>
        protected void JacobianSolver(double[,] partial, double[] res, double[] dX1)
        {
            int kp1 = 0;
            int lp = 0;
            int l2 = 0;
            int[] ik;
            int wN, k, l, i, j;
            double temp;
            double[] res1;
            double dummy;
            // Working copies, so the caller's partial and res are left unchanged.
            double[,] dres1 = new double[NJunctions + 1, NJunctions + 1];

            // Tracks column swaps: ik[k] is the unknown that now sits in column k. Row swaps need
            // no record because they do not reorder the unknowns.
            ik = new int[NJunctions + 1];
            res1 = new double[NJunctions + 1];

            wN = NJunctions;
            for (i = 1; i <= wN; i++)
            {
                res1[i] = res[i];
                ik[i] = i;
                for (j = 1; j <= wN; j++)
                {
                    dres1[i, j] = partial[i, j];
                }
            }

            for (k = 1; k <= wN; k++)
            {
                temp = 0.0;
                for (i = k; i <= wN; i++)
                {
                    for (j = k; j <= wN; j++)
                    {
                        // temp starts at 0 and the test is >=, so the first element always
                        // qualifies and kp1 and lp are always set. Among equal magnitudes the last
                        // one scanned wins.
                        if (Math.Abs(dres1[i, j]) >= Math.Abs(temp))
                        {
                            temp = dres1[i, j];
                            kp1 = i;
                            lp = j;
                        }
                    }
                }
                // Column swaps run over all rows because they reorder the unknowns for the whole
                // matrix.
                if (lp != k)
                {
                    for (i = 1; i <= wN; i++)
                    {
                        dummy = dres1[i, lp];
                        dres1[i, lp] = dres1[i, k];
                        dres1[i, k] = dummy;
                    }
                    i = ik[k];
                    ik[k] = ik[lp];
                    ik[lp] = i;
                }
                // Row swaps start at column k because the columns to the left are already
                // eliminated. The right-hand side is swapped along with the row.
                if (kp1 != k)
                {
                    for (j = k; j <= wN; j++)
                    {
                        dummy = dres1[kp1, j];
                        dres1[kp1, j] = dres1[k, j];
                        dres1[k, j] = dummy;
                    }
                    dummy = res1[kp1];
                    res1[kp1] = res1[k];
                    res1[k] = dummy;
                }
                // Divides the pivot row right of the diagonal, and its right-hand side, by the
                // pivot, so the diagonal is treated as 1 from here on.
                temp = 1.0 / temp;
                l2 = wN - 1;
                if (k != wN)
                {
                    for (j = k; j <= l2; j++)
                    {
                        dres1[k, j + 1] = dres1[k, j + 1] * temp;
                    }
                }
                res1[k] = res1[k] * temp;

                if (k == wN)
                {
                    break;
                }
                // Subtracts the scaled pivot row from every row below, using each row's column-k
                // entry as the multiplier.
                for (i = k; i <= l2; i++)
                {
                    for (j = k; j <= l2; j++)
                    {
                        dres1[i + 1, j + 1] = dres1[i + 1, j + 1] - dres1[i + 1, k] * dres1[k, j + 1];
                    }
                    res1[i + 1] = res1[i + 1] - dres1[i + 1, k] * res1[k];
                }
            }


            // Back substitution from row wN - 1 up to row 1. It relies on l2 still holding wN - 1
            // from the last elimination pass.
            for (l = 2; l <= wN; l++)
            {
                i = wN + 1 - l;
                for (j = i; j <= l2; j++)
                {
                    res1[i] = res1[i] - dres1[i, j + 1] * res1[j + 1];
                }
            }
            // Undoes the column permutation, using row 1 of dres1 as scratch space.
            for (k = 1; k <= wN; k++)
            {
                i = ik[k];
                dres1[1, i] = res1[k];
            }
            for (k = 1; k <= wN; k++)
            {
                res1[k] = dres1[1, k];
                dX1[k] = res1[k];
            }
        }

        /// <summary>
        /// Inclusive, 1-based tube index range given to one worker thread.
        /// </summary>
        internal class MyPoints
        {
            public int Start;
            public int End;
        }

        /// <summary>
        /// Calls Hydraulic on each tube in the range. ThreadedTubeHydraulicA does the same, so each
        /// thread gets its own entry point.
        /// </summary>
        private void ThreadedTubeHydraulic(Object ends)
        {
            MyPoints pts = (MyPoints)ends;
            for (int i = pts.Start; i <= pts.End; i++)
            {
                Tubes[i].Hydraulic();
            }
        }

        private void ThreadedTubeHydraulicA(Object ends)
        {
            MyPoints pts = (MyPoints)ends;
            for (int i = pts.Start; i <= pts.End; i++)
            {
                Tubes[i].Hydraulic();
            }
        }

        /// <summary>
        /// Splits the tubes into two halves. For example, NTubes = 7 gives tubes 1..3 and 4..7.
        /// Both threads are joined before returning, so all mass flows are updated when it ends.
        /// </summary>
        private void RunAllTubesHydraulicInParallel()
        {
            MyPoints p1 = new MyPoints();
            MyPoints p2 = new MyPoints();
            p1.Start = 1;
            p2.End = NTubes;

            if (NTubes % 2 == 0)
                p1.End = NTubes / 2;
            else
                p1.End = (NTubes - 1) / 2;
            p2.Start = p1.End + 1;
            Thread workerThread = new Thread(ThreadedTubeHydraulic);
            Thread workerThreadA = new Thread(ThreadedTubeHydraulicA);
            workerThread.Start(p1);
            workerThreadA.Start(p2);
            workerThread.Join();
            workerThreadA.Join();

        }
        /// <summary>
        /// Updates the junction pressures until each junction's mass flow balances. Each outer pass
        /// builds a finite-difference Jacobian one junction at a time, solves it with
        /// JacobianSolver, and then halves the Newton step until the summed absolute imbalance
        /// decreases.
        /// </summary>
        protected override void SolveRefrigerantHydraulic()
        {
            base.SolveRefrigerantHydraulic();
            double[] wNodePressure = new double[NJunctions + 1];
            double[,] partial = new double[NJunctions + 1, NJunctions + 1];
            double[,] jacobi = new double[NJunctions + 1, NJunctions + 1];
            double[] res = new double[NJunctions + 1];
            double[] o = new double[NJunctions + 1];
            double[] MassFlowRateCopy = new double[NTubes + 1];
            double sum1 = 0.0; double sum2 = 0.0; double deltaPressure = 0.0; double pressure = 0.0; double res1 = 0.0;
            int i, j, l, it, il;
            double jac = 0.0, old_jac, sum_ = 0.0, norm_res;

            bool wParallelizeTubeHydraulic = false;

            if (!wParallelizeTubeHydraulic)
            {
                for (i = 1; i <= NTubes; i++)
                {
                    Tubes[i].Hydraulic();
                    MassFlowRateCopy[i] = Tubes[i].MassflowRate;
                }
            }
            else
            {
                RunAllTubesHydraulicInParallel();
                for (i = 1; i <= NTubes; i++)
                {
                    MassFlowRateCopy[i] = Tubes[i].MassflowRate;
                }
            }
            // In JTA row j, -1 marks a tube whose outlet is at junction j and +1 a tube whose
            // inlet is there. So res[j] is inflow minus outflow.
            for (j = 1; j <= NJunctions; j++)
            {
                sum1 = 0.0; sum2 = 0.0;
                for (i = 1; i <= NTubes; i++)
                {
                    if (JTA[j, i] == -1)
                    {
                        sum1 = sum1 + Tubes[i].MassflowRate;
                    }
                    else if (JTA[j, i] == 1)
                    {
                        sum2 = sum2 + Tubes[i].MassflowRate;
                    }

                }
                res[j] = sum1 - sum2;
                jac = jac + Math.Abs(res[j]);
                sum_ = sum_ + Math.Abs(sum1) + Math.Abs(sum2);
            }
            // The imbalance is normalised by the total flow through the junctions. When no flow
            // passes through them the norm is 0 and the Newton loop is skipped.
            if (sum_ == 0.0)
            {
                norm_res = 0.0;
            }
            else
            {
                norm_res = jac / sum_;
            }
            il = 0;

            // The test sits before the body and uses <=, so up to mGenSolOuterLoopMax + 1 outer
            // passes can run.
            while ((norm_res > mGenSolNRTolerance) && (il <= mGenSolOuterLoopMax))
            {
                il++;

                old_jac = jac;
                // Baseline pressures. Every perturbation and every damped step is measured from
                // this copy.
                Array.Copy(mgsolPressure, wNodePressure, wNodePressure.Length);

                for (l = 1; l <= NJunctions; l++)
                {
                    // Sentinel for the smallest pressure drop across the tubes attached to
                    // junction l. If no tube is attached, it stays at 1e11 and the perturbation
                    // becomes 1e10.
                    pressure = 1.0E11;
                    for (i = 1; i <= NTubes; i++)
                    {
                        if (JTA[l, i] == -1 || JTA[l, i] == 1)
                        {
                            pressure = Math.Min(Math.Abs(Tubes[i].PIn - Tubes[i].POut), pressure);
                        }
                    }
                    // The perturbation is 10% of the smallest attached drop, for example a 2000 Pa
                    // drop gives 200 Pa. If that drop is zero, mGenSolDPBase1 is used so the
                    // difference quotient never divides by zero.
                    if (pressure == 0.0)
                    {
                        deltaPressure = mGenSolDPBase1;
                    }
                    else
                    {
                        deltaPressure = (pressure) * 0.1;
                    }
                    res1 = wNodePressure[l] + deltaPressure;

                    // Only the tubes touching junction l get the perturbed pressure and are
                    // re-solved. Setting POut for -1 tubes and PIn for +1 tubes moves the junction
                    // pressure at that end of each tube.
                    for (i = 1; i <= NTubes; i++)
                    {
                        if (JTA[l, i] == -1)
                        {
                            Tubes[i].POut = res1;
                            Tubes[i].Hydraulic();
                        }
                        else if (JTA[l, i] == 1)
                        {
                            Tubes[i].PIn = res1;
                            Tubes[i].Hydraulic();
                        }
                        else
                        {
                            // Tubes not attached to l get their baseline flow back, because the
                            // perturbation of an earlier junction left them at perturbed flows.
                            Tubes[i].MassflowRate = MassFlowRateCopy[i];
                        }
                    }

                    for (j = 1; j <= NJunctions; j++)
                    {
                        sum1 = 0.0; sum2 = 0.0;
                        for (i = 1; i <= NTubes; i++)
                        {
                            if (JTA[j, i] == -1)
                            {
                                sum1 = sum1 + Tubes[i].MassflowRate;
                            }
                            else if (JTA[j, i] == 1)
                            {
                                sum2 = sum2 + Tubes[i].MassflowRate;
                            }

                        }
                        partial[j, l] = sum1 - sum2;
                        // Column l of the Jacobian: the change in each junction's imbalance per
                        // unit change in junction l's pressure.
                        jacobi[j, l] = (partial[j, l] - res[j]) / deltaPressure;
                    }
                    // Pressures go back to baseline. Flows left at perturbed values are reset by
                    // the next column's restore step or recomputed after the step is taken.
                    for (i = 1; i <= NTubes; i++)
                    {
                        if (JTA[l, i] == -1)
                        {
                            Tubes[i].POut = wNodePressure[l];
                        }
                        else if (JTA[l, i] == 1)
                        {
                            Tubes[i].PIn = wNodePressure[l];
                        }
                    }
                }
                // o is the full Newton correction, which is subtracted from the baseline pressures
                // below.
                JacobianSolver(jacobi, res, o);


                // Backtracking: it = 0 takes the full step, it = 1 half of it, it = 2 a quarter,
                // and so on. This stops once the summed absolute imbalance drops below old_jac or
                // after mGenSolInnerLoopMax + 1 tries.
                it = -1;
                do
                {
                    it++;


                    for (l = 1; l <= NJunctions; l++)
                    {
                        mgsolPressure[l] = wNodePressure[l] - o[l] / Math.Pow(2.0, it);
                    }
                    for (l = 1; l <= NJunctions; l++)
                    {
                        for (i = 1; i <= NTubes; i++)
                        {
                            if (JTA[l, i] == -1)
                            {
                                Tubes[i].POut = mgsolPressure[l];
                            }
                            else if (JTA[l, i] == 1)
                            {
                                Tubes[i].PIn = mgsolPressure[l];
                            }
                        }
                    }
                    // Re-solves every tube at the trial pressures. The new flows become the
                    // baseline copy for the next outer pass.
                    if (!wParallelizeTubeHydraulic)
                    {
                        for (i = 1; i <= NTubes; i++)
                        {
                            Tubes[i].Hydraulic();
                            MassFlowRateCopy[i] = Tubes[i].MassflowRate;
                        }
                    }
                    else
                    {
                        RunAllTubesHydraulicInParallel();
                        for (i = 1; i <= NTubes; i++)
                        {
                            MassFlowRateCopy[i] = Tubes[i].MassflowRate;
                        }
                    }
                    // Recomputes the summed absolute imbalance at the trial pressures; the
                    // backtracking test and the outer norm both use it.
                    jac = 0.0; sum_ = 0.0;
                    for (j = 1; j <= NJunctions; j++)
                    {

                        sum1 = 0.0; sum2 = 0.0;
                        for (i = 1; i <= NTubes; i++)
                        {
                            if (JTA[j, i] == -1)
                            {
                                sum1 = sum1 + Tubes[i].MassflowRate;
                            }
                            else if (JTA[j, i] == 1)
                            {
                                sum2 = sum2 + Tubes[i].MassflowRate;
                            }

                        }
                        res[j] = sum1 - sum2;
                        jac = jac + Math.Abs(res[j]);
                        sum_ = sum_ + Math.Abs(sum1) + Math.Abs(sum2);

                    }

                } while ((jac >= old_jac) && (it <= mGenSolInnerLoopMax));
                if (sum_ == 0.0)
                {
                    norm_res = 0.0;
                }
                else
                {
                    norm_res = jac / sum_;
                }
            }
            // Reaching the outer limit throws. Run reports this as code -7001.
            if (il >= mGenSolOuterLoopMax)
            {
                throw (new ApplicationException("General solver MULTINR outer loop exceeded the maximum number of iterations."));
            }
        }

        /// <summary>
        /// Zeroes every inlet stream's mass flow before the base class updates the inlet boundary
        /// conditions. RunIntermediate and TrackTubeDirection both call it.
        /// </summary>
        protected override void UpdateInletBC()
        {
            foreach (HXStream w in mInletStreams)
            {
                w.StreamState.MassFlowRate = 0.0;
            }

            base.UpdateInletBC();

        }

        /// <summary>
        /// Copies direction, pressure and enthalpy across each junction from the tube that feeds it
        /// to the tubes that leave it, and seeds mgsolPressure with the junction pressures. It
        /// repeats full sweeps until the summed absolute directions reach NTubes, then spreads each
        /// tube's end enthalpies evenly over its segments.
        /// </summary>
        protected override void TrackTubeDirection()
        {
            int j, k;
            int idir = 0;
            int iDir;
            int count;
            double Pin = 0.0;
            double hin = 0.0;


            UpdateInletBC();
            count = 0;
            do
            {
                count++;
                for (j = 1; j <= NJunctions; j++)
                {
                    for (k = 1; k <= NTubes; k++)
                    {
                        // If several tubes have JTA -1 here, the highest-numbered one supplies the
                        // values. A junction with no -1 tube reuses the values left from the
                        // previous junction.
                        if (JTA[j, k] == -1)
                        {
                            idir = (int) (Tubes[k].Direction);
                            Pin = Tubes[k].PIn;
                            hin = Tubes[k].hIn;


                        }
                    }
                    for (k = 1; k <= NTubes; k++)
                    {
                        if (JTA[j, k] == 1)
                        {
                            // Each outgoing tube gets the opposite of the feeding direction value.
                            // Its inlet and outlet are both set to the feed state, so its pressure
                            // drop starts at zero.
                            Tubes[k].Direction = (HXTubeDirection)(-idir);
                            Tubes[k].PIn = Pin;
                            Tubes[k].POut = Pin;
                            Tubes[k].hIn = hin;
                            Tubes[k].hOut = hin;
                        }

                    }
                    mgsolPressure[j] = Pin;

                }

                // Plugged unused tubes count as |OutScreen| whatever their stored direction. The
                // sweep stops once the summed absolute directions reach NTubes.
                iDir = 0;
                for (k = 1; k <= NTubes; k++)
                {
                    if (Tubes[k].TubeType == HXTubeEndHeaderType.PluggedUnused)
                    {
                        iDir = iDir + Math.Abs((int)(HXTubeDirection.OutScreen));
                    }
                    else
                    {
                        iDir = iDir + Math.Abs((int)(Tubes[k].Direction));
                    }
                }

            } while ((iDir < NTubes) && (count <= NTubes));


            // The sweep limit allows NTubes + 1 passes; past that, the tracking is treated as
            // failed and throws.
            if (count > NTubes)
            {
                throw (new ApplicationException("Error tracking tube direction"));

            }

            UpdateOutletBC();

            double InitialEnthalpy = 0;
            double FinalEnthalpy = 0;
            // Each segment of a tube starts with the tube's inlet and outlet enthalpy, not with
            // values that change along the tube.
            for (k = 1; k <= NTubes; k++)
            {
                InitialEnthalpy = Tubes[k].hIn;
                FinalEnthalpy = Tubes[k].hOut;
                for (j = 1; j <= NSegs; j++)
                {
                    Tubes[k].Segments[j].hIn = InitialEnthalpy;
                    Tubes[k].Segments[j].hOut = FinalEnthalpy;
                }
            }

        }

        /// <summary>
        /// Carries enthalpy through the network in flow order. Inlet tubes are solved first, then a
        /// junction is processed once all its feeding tubes are known, by mixing their outlet
        /// enthalpies into its leaving tubes. It returns the total absolute change in outlet
        /// enthalpy, normalised by tube 1's inlet enthalpy times NTubes.
        /// </summary>
        protected override double SuccessiveRefrigerantSide()
        {
            base.SuccessiveRefrigerantSide();

            int J, loop_;
            bool[] JJ = new bool[NJunctions + 1], NJ = new bool[NJunctions + 1];

            bool[] KJ = new bool[NTubes + 1];
            bool SUCCESS;
            double m1, m2;
            double sumU = 0.0;
            double[] RX = new double[NJunctions + 1];
            double sumRes = 0;


            // JJ[j] is a per-pass flag meaning all feeds of junction j are known. NJ[j] marks a
            // junction already processed, and KJ[t] marks a tube whose outlet enthalpy is up to
            // date.
            for (loop_ = 1; loop_ <= NJunctions; loop_++)
            {
                JJ[loop_] = true;
            }

            // Inlet tubes are solved first from their current inlet state, and their outlet
            // changes count toward the residual.
            for (J = 0; J < NInletStreams; J++)
            {
                sumU = Tubes[mInletStreams[J].TubeNumber].hOut;
                Tubes[mInletStreams[J].TubeNumber].Energy();
                sumRes = sumRes + Math.Abs(Tubes[mInletStreams[J].TubeNumber].hOut - sumU);
                KJ[mInletStreams[J].TubeNumber] = true;
            }

            // Plugged unused tubes run their energy step so their segments take the pass-through
            // air state. They are not marked in KJ.
            for (loop_ = 1; loop_ <= NTubes; loop_++)
            {
                if (mTubes[loop_].TubeType == HXTubeEndHeaderType.PluggedUnused)
                {
                    Tubes[loop_].Energy();
                }
            }
            int count = 0;

            do
            {
                if ((cancelHandle != null) && (cancelHandle()))
                {
                    throw (new ApplicationException("Execution terminated by the user."));
                }

                count++;

                for (loop_ = 1; loop_ <= NJunctions; loop_++)
                {
                    // A junction is processed at most once per call, and only in a pass where none
                    // of its -1 tubes is still unknown.
                    if (!NJ[loop_])
                    {
                        for (J = 1; J <= NTubes; J++)
                        {
                            if ((JTA[loop_, J] == -1) &&
                                (!KJ[J]))
                            {
                                JJ[loop_] = false;
                                break;
                            }
                        }
                        if (JJ[loop_])
                        {
                            m1 = 0; m2 = 0;
                            for (J = 1; J <= NTubes; J++)
                            {
                                if (JTA[loop_, J] == -1)
                                {
                                    m1 = m1 + Tubes[J].MassflowRate * Tubes[J].hOut;
                                    m2 = m2 + Tubes[J].MassflowRate;
                                }
                            }
                            // The mix divides by the total feeding mass flow; either sum being
                            // exactly zero throws instead.
                            if (m1 == 0 || m2 == 0)
                            {
                                throw (new ApplicationException("Division by zero in Successive iteration on  Refrigerant side"));
                            }
                            // Mass-weighted mixing. For example, 0.01 kg/s at 400000 and 0.03 kg/s
                            // at 300000 give 13000 / 0.04 = 325000.
                            RX[loop_] = m1 / m2;
                            bool wJTAx = false;
                            if (!wJTAx)
                            {
                                for (J = 1; J <= NTubes; J++)
                                {
                                    if (JTA[loop_, J] == 1)
                                    {
                                        sumU = Tubes[J].hOut; // necessary to calculate residual
                                        Tubes[J].hIn = RX[loop_];
                                        Tubes[J].Energy();
                                        sumRes = sumRes + Math.Abs(Tubes[J].hOut - sumU);
                                        KJ[J] = true;
                                    }
                                }
                            }
                            else
                            {
                                if (mJTAProcessed == null)
                                {
                                    mJTAProcessed = mHXData.GetProcessedJTA(JTA);
                                }
                                int wRowIndex;
                                for (int wIndex = 1; wIndex <= mJTAProcessed[loop_, 0, 0]; wIndex++)
                                {
                                    wRowIndex = mJTAProcessed[loop_, 0, wIndex];

                                    sumU = Tubes[wRowIndex].hOut;
                                    Tubes[wRowIndex].hIn = RX[loop_];
                                    Tubes[wRowIndex].Energy();
                                    sumRes = sumRes + Math.Abs(Tubes[wRowIndex].hOut - sumU);
                                    KJ[wRowIndex] = true;
                                }
                            }
                            NJ[loop_] = true;
                        }
                    }
                    // Cleared at the end of every pass, so the check is redone next pass.
                    JJ[loop_] = true;
                }
                // Success means every junction has been processed. The pass limit of NJunctions +
                // 1 allows one junction per pass in the worst flow order.
                SUCCESS = true;
                for (loop_ = 1; loop_ <= NJunctions; loop_++)
                {
                    if (!NJ[loop_])
                    {
                        SUCCESS = false;
                        break;
                    }
                }

            } while (!SUCCESS && (count <= NJunctions));

            // Some junction never had all its feeding tubes known within the pass limit.
            if (!SUCCESS)
            {
                throw (new ApplicationException("Iteration limit exceeded in Successive Refrigerant Iteration"));
            }

            // For example, a total change of 500 with NTubes = 10 and tube 1 inlet enthalpy 250000
            // gives 500 / 2500000 = 0.0002.
            sumRes = sumRes / (Tubes[1].hIn * NTubes);
            return sumRes;

        }

    }



}
