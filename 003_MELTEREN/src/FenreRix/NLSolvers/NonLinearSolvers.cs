/*
 * Base class for nonlinear equation solvers. It keeps the iteration limit, the step and residual
 * tolerances, a finite-difference epsilon and result counters that subclasses read and update.
 * Helpers evaluate a caller-supplied function and reduce its output to an L2 norm or to half its
 * square. Both Solve overloads only return Uninitialized here, so a subclass has to override them
 * to solve anything.
 */
using System;

namespace MELTEREN.FenreRix.NLSolvers{
    public class NonLinearSolvers : INLSolver, IDisposable{
        protected int mMaxIterations;
        protected double mTOLX;
        protected double mTOLF;
        protected CEEEBLAS BLASSolver;
        protected NR mNRSolver;
        /// <summary>
        /// Returned by GetSSQResidual; nothing in this class assigns it, so it reads 0 until a
        /// subclass sets it.
        /// </summary>
        protected double mResidualL2Norm;
        protected int mIterationsCount;
        protected double mEpsFunctionEval;

        public NonLinearSolvers(){
            // mEpsFunctionEval is not set here and stays 0 until SetEpsFunctionEval is called.
            mMaxIterations = 10;
            mTOLF = 1e-8;
            mTOLX = 1e-8;
            BLASSolver = new CEEEBLAS();
            mNRSolver = new NR();
        }

        public virtual void SetMaxIterations(int maxiter){
            // Zero or negative limits fall back to 10, e.g. SetMaxIterations(-3) stores 10.
            if (maxiter <= 0)
                maxiter = 10;

            mMaxIterations = maxiter;
        }
        public virtual int GetMaxIterations(){
            return mMaxIterations;
        }
        
        public virtual void SetTOLF(double tolf){
            mTOLF = tolf;
        }
        public virtual double GetTOLF(){
            return mTOLF;
        }
        
        public virtual void SetTOLX(double tolx){
            mTOLX = tolx;
        }
        public virtual double GetTOLX(){
            return mTOLX;
        }
        
        public virtual double GetSSQResidual(){
            return mResidualL2Norm;
        }
        public virtual int GetIterationCount(){
            return mIterationsCount;
        }

        public virtual double GetEpsFunctionEval(){
            return mEpsFunctionEval;
        }
        public virtual void SetEpsFunctionEval(double eps){
            // A non-positive eps becomes 1e-16, so the stored epsilon is always positive.
            double eps2 = (eps <= 0.0)?1e-16:eps;
            mEpsFunctionEval = eps2;
        }

        public NLSCompResult FunctionL2Norm(double[] x, double[] fvec, FEvaluation fevaluation, ref double l2norm){
            //Compute the function F
            double[] savefvec;
            int n;

            // The system is treated as square: n equations in n unknowns, with n taken from x.
            // Results go into a scratch buffer, so fvec is written only after a successful
            // evaluation.
            n = x.Length;
            savefvec = new double[n];

            NLSCompResult compres = fevaluation(n, n, x, savefvec);
            if (compres != NLSCompResult.Success)
                return compres;

            // Copies fvec.Length entries, so fvec must not be longer than x. A shorter fvec gets
            // only a prefix, while the norm still covers all n values.
            System.Array.Copy(savefvec, fvec, fvec.Length);
            l2norm = CEEEBLAS.L2Norm(savefvec);
            return NLSCompResult.Success;

        }

        public double FunctionL2Norm(double[] x, double[] fvec, FEvaluation fevaluation){
            double[] savefvec;
            int n;

            n = x.Length;
            savefvec = new double[n];

            // This overload ignores the evaluation result and copies and measures the buffer even
            // when evaluation failed.
            fevaluation(n, n, x, savefvec);

            System.Array.Copy(savefvec, fvec, fvec.Length);
            return CEEEBLAS.L2Norm(savefvec);
        }

        public NLSCompResult FunctionLSQ(double[] x, double[] fvec, FEvaluation fevaluation, ref double lsq){
            //Compute the function F
            double[] savefvec;
            int n;

            n = x.Length;
            savefvec = new double[n];

            NLSCompResult compres = fevaluation(n, n, x, savefvec);

            double l2norm;

            if (compres == NLSCompResult.Success){
                System.Array.Copy(savefvec, fvec, fvec.Length);
                l2norm = CEEEBLAS.L2Norm(savefvec);
            } else{
                return compres;
            }

            // Half the squared norm; e.g. residuals (3, 4) give norm 5 and lsq 12.5.
            lsq = l2norm * l2norm * (0.5);
            return NLSCompResult.Success;

        }

        public double FunctionLSQ(double[] x, double[] fvec, FEvaluation fevaluation){
            double[] savefvec;
            int n;

            n = x.Length;
            savefvec = new double[n];

            fevaluation(n, n, x, savefvec);

            double l2norm;

            System.Array.Copy(savefvec, fvec, fvec.Length);
            l2norm = CEEEBLAS.L2Norm(savefvec);

            return l2norm * l2norm * (0.5);
        }

        public virtual NLSCompResult Solve(int nVar, double[] initx, FEvaluation funcEval, FDJacobian fdJacobian){
            return NLSCompResult.Uninitialized;
        }

        public virtual NLSCompResult Solve(int nVar, double[] initx, FEvaluation funcEval){
            return NLSCompResult.Uninitialized;
        }

        virtual protected void Dispose(bool disposing){
        }

        /// <summary>
        /// Standard dispose pattern; the virtual Dispose(bool) is empty here, so subclasses release
        /// their own resources.
        /// </summary>
        public void Dispose(){
            Dispose(true);
            GC.SuppressFinalize(this);
        }
    }
}
