using System;
using MELTEREN.IXSATOR;

namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Inner class used to store data for a given thread
    /// </summary>
    internal class CDExecutorData
    {
        /// <summary>
        /// ID of the executor
        /// </summary>
        public int ID;
        /// <summary>
        /// Type of the solver.
        /// </summary>
        public Type SolverType;
        /// <summary>
        /// Input data container
        /// </summary>
        public HXData CoilData;
        /// <summary>
        /// Output data container
        /// </summary>
        public HXCoilResults CoilResults;

        /// <summary>
        /// Constructor
        /// </summary>
        public CDExecutorData()
        {
            // The parameterless form leaves the ID at -1 and every reference null, the same state
            // Reset produces, so a -1 ID marks an unassigned slot.
            Initialize(-1, null, null, null);
        }
        /// <summary>
        /// Constructor - with T-F solver as default
        /// </summary>
        /// <param name="iD">The i D.</param>
        /// <param name="data">The input data struct.</param>
        /// <param name="results">The results data struct.</param>
        public CDExecutorData(int iD, HXData data, HXCoilResults results)
        {
            // Without an explicit solver type this defaults to HXFTFSolver, so callers with other
            // coil types must use the four-argument constructor.
            Initialize(iD, data, results, typeof(HXFTFSolver));
        }
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="id">ID of this Executor</param>
        /// <param name="data">The input data struct.</param>
        /// <param name="results">The results data struct.</param>
        /// <param name="solver">The solver type.</param>
        public CDExecutorData(int id, HXData data, HXCoilResults results, Type solver)
        {
            Initialize(id, data, results, solver);
        }

        private void Initialize(int id, HXData data, HXCoilResults results, Type solver)
        {
            ID = id;
            CoilData = data;
            CoilResults = results;
            SolverType = solver;
        }

        /// <summary>
        /// Reset the properties
        /// </summary>
        public void Reset()
        {
            // Reset drops the data and results references so the input and output containers are
            // no longer held by this object once the results have been copied out.
            this.ID = -1;
            this.CoilData = null;
            this.CoilResults = null;
            this.SolverType = null;
        }
    }
}
