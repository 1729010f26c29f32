
/*
 * Plain public fields pairing coil results with a function-call count, residual and run tallies.
 */
namespace MELTEREN.IXSATOR.HXSolvers
{
    public class HXTFMCIterativeSolverResults
    {        
        public HXCoilResults HXResults;
        public int FunctionCalls;
        public double Residual;
        public int RunsFailed;
        public int RunsSuccess;
    }
}
