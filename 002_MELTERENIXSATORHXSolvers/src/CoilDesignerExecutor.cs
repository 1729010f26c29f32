using System;
using System.Threading;
using MELTEREN.IXSATOR;


namespace MELTEREN.IXSATOR.HXSolvers
{
    
    /// <summary>
    /// Executor class that calls an IHXSolver to compute coil data (uses parallel execution threads)
    /// </summary>
    public class CoilDesignerExecutor
    {
        /// <summary>
        /// Inner class to join external library classes with the CoilDesigner
        /// </summary>
        private class CDThreadPoolCoilEvaluator
        {
            #region Instance Variables

            /// <summary>
            /// Each work item has its own event, and the pool caller waits on all of them before
            /// closing them.
            /// </summary>
            private ManualResetEvent mDoneEvent;
            private object mExecutorData;
            private ParameterizedThreadStart mThreadStartMethod;

            #endregion
            

            #region Constructor (public)

            /// <summary>
            /// Constructor
            /// </summary>
            /// <param name="executorData">The executor data.</param>
            /// <param name="startMethod">The start method.</param>
            /// <param name="doneEvent">The done event.</param>
            public CDThreadPoolCoilEvaluator(object executorData, ParameterizedThreadStart startMethod, ManualResetEvent doneEvent)
            {
                mDoneEvent = doneEvent;
                mExecutorData = executorData;
                mThreadStartMethod = startMethod; 
            }

            #endregion

            #region Public Methods

            /// <summary>
            /// Creates call back thread
            /// </summary>
            /// <param name="threadContext">The thread context.</param>
            public void ThreadPoolCallback(object threadContext)
            {
                // The start method runs synchronously on the pool thread; the event is set in
                // every case, so the waiting caller is always released.
                try
                {
                    mThreadStartMethod(mExecutorData);
                }
                catch (Exception exc)
                {
                    System.Diagnostics.Trace.WriteLine("Error in ThreadPoolCallback: " + exc.Message);
                }
                finally
                {
                    mDoneEvent.Set();
                }
            }

            /// <summary>
            /// Reset the properties
            /// </summary>
            public void Reset()
            {
                mDoneEvent = null;
                mExecutorData = null;
                mThreadStartMethod = null;
            }

            #endregion
        }

        #region Overloaded Methods


        /// <summary>
        /// Thread body for the typed ExecuteParallel overload: builds a solver of ed.SolverType,
        /// runs it on ed.CoilData and writes the result back into ed.CoilResults.
        /// </summary>
        private static void ExecuteParallelThreadStart(object cdData)
        {
            CDExecutorData ed = null;
            try
            {
                ed = (CDExecutorData)cdData;
                HXData data = ed.CoilData;
                // The "as" cast yields null when SolverType does not implement IHXSolver; the
                // later call then throws and is caught below.
                IHXSolver solver = Activator.CreateInstance(ed.SolverType) as IHXSolver;
                HXCoilResults coilData = null;
                string errMsg = "";
                    
                // create JTA
                if (!data.CreateJTA(ref errMsg))
                {
                    // When CreateJTA fails no solver runs; the result carries error code -1 and
                    // the message CreateJTA reported.
                    coilData = new HXCoilResults();
                    coilData.SetError(-1, errMsg);
                }
                else
                {
                    // set the inputs
                    solver.SetCoilInputs(data);
                    coilData = (HXCoilResults)solver.Run() ;
                }
                // Store results
                ed.CoilResults = coilData;
            }
            catch (Exception exc)
            {
                // Exceptions are traced and swallowed so one failing coil does not end the other
                // threads; the caller sees a null result for that slot.
                System.Diagnostics.Trace.WriteLine("Error in ExecuteParallelThreadStart: " + exc.Message);
                // If the cast on the first line failed, ed is still null here and this assignment
                // throws from inside the catch block.
                ed.CoilResults = null;
            }
        }

        /// <summary>
        /// Execute coils in parallel (uses CLR Threadpool)
        /// </summary>
        /// <param name="data">The executor data objects.</param>
        public static void ExecuteParallel(object[] data, ParameterizedThreadStart startMethod)
        {
            // One pool work item and one event per entry in data; an empty array returns at once
            // without queuing anything.
            int count = data.Length;
            ManualResetEvent[] mreArray = new ManualResetEvent[count];
            CDThreadPoolCoilEvaluator[] execDataArray = new CDThreadPoolCoilEvaluator[count];
            for (int i = 0; (i < count); i++) 
            {
                mreArray[i] = new ManualResetEvent(false);
                CDThreadPoolCoilEvaluator exec = new CDThreadPoolCoilEvaluator(data[i], startMethod, mreArray[i]);
                execDataArray[i] = exec;
                // The index passed as state is ignored by ThreadPoolCallback; each evaluator
                // already holds its own data item.
                ThreadPool.QueueUserWorkItem(new WaitCallback(exec.ThreadPoolCallback), i);
            }
            // wait for all to complete
            for (int i = 0; (i < count); i++)
            {
                // Waits on each event in turn instead of WaitHandle.WaitAll, which avoids the
                // 64-handle limit of WaitAll.
                mreArray[i].WaitOne();
            }
            for (int i = 0; (i < mreArray.Length); i++)
            {
                // Closing is safe only here, after every wait has returned and no callback can
                // still call Set.
                mreArray[i].Close();
                // Clear inner references
                execDataArray[i].Reset();
                // Delete the thread pool's reference to it.
                execDataArray[i] = null;
            }
            // Clear references
            execDataArray = null;
            // Clearing these locals has no effect beyond the end of the method.
            mreArray = null;
        }

        /// <summary>
        /// Execute coils in parallel (creates threads manually)
        /// </summary>
        /// <param name="data">The data passed to each thread.</param>
        public static void ExecuteParallel(int threadCount, object[] data, ParameterizedThreadStart startMethod)
        {
                // Starts one dedicated thread per item for the first threadCount items, so data
                // must hold at least threadCount entries.
                Thread[] tcArray = new Thread[threadCount];
                // create and start threads - 1 thread per coil
                for (int i = 0; (i < threadCount); i++)
                {
                    tcArray[i] = new Thread(startMethod);
                    tcArray[i].Start(data[i]);
                }
                // wait for completion
                for (int i = 0; (i < threadCount); i++)
                {
                    // Join blocks until every thread ends, so the method returns only after all
                    // start methods finish.
                    tcArray[i].Join();
                }
        }

        /// <summary>
        /// Executes the parallel.
        /// </summary>
        /// <param name="threadCount">The maximum number of threads (should be numProcessors x 1.5).</param>
        /// <param name="hxData">The HX data.</param>
        /// <param name="hxResults">The HX results.</param>
        public static void ExecuteParallel(int threadCount, HXData[] hxData, HXCoilResults[] hxResults, Type solverType)
        {
            // create execution data objects
            CDExecutorData[] execDataArray = new CDExecutorData[threadCount];
            // hxData and hxResults must each hold at least threadCount entries; entry i of
            // hxResults receives the result for hxData[i].
            Thread[] tcArray = new Thread[threadCount];
            // create and start threads - 1 thread per coil
            for (int i = 0; (i < threadCount); i++)
            {
                // Results start null and are filled by the thread; the index i becomes the
                // executor ID.
                execDataArray[i] = new CDExecutorData(i, hxData[i], null, solverType);

                tcArray[i] = new Thread(new ParameterizedThreadStart(ExecuteParallelThreadStart));
                tcArray[i].Start(execDataArray[i]);
            }
            // wait for completion
            for (int i = 0; (i < threadCount); i++)
            {
                tcArray[i].Join();
            }
            // store results
            for (int i = 0; (i < threadCount); i++)
            {
                // Read only after all Joins, so every thread's write to CoilResults is visible
                // here; a null marks a failed coil.
                hxResults[i] = execDataArray[i].CoilResults;
                execDataArray[i].Reset();
            }
        }

        #endregion
    }
}
