using System;
using System.Runtime.InteropServices;

namespace MELTEREN.IXSATOR
{
    /// <summary>
    /// Provides a user-specified air-side velocity profile across the face of the heat exchanager.  Used in the SegmentByNRows selection Air-Side Discretization Method
    /// </summary>
    [ClassInterface(ClassInterfaceType.AutoDual)]
    [Serializable]
    public class HXUserAirVelocityProfile: ICloneable
    {
        /// <summary>
        /// Volume Flow Rate of the Air-Side
        /// </summary>
        public double VolumeFlowRate
        {
            get { return mUserFlowRate; }
            set { mUserFlowRate = value; }
        }

        /// <summary>
        /// Baseline Tube Length (tube length for which the polynomial coefficients are valid)
        /// </summary>
        public double BaselineTubeLength
        {
            get { return mBaselineTubeLength; }
            set { mBaselineTubeLength = value; }
        }

        /// <summary>
        /// Baseline Height of Heat Exchanger (height from which polynomial is valid)
        /// </summary>
        public double BaselineHeight
        {
            get { return mUserHeight; }
            set { mUserHeight = value; }
        }

        /// <summary>
        /// The Baseline number of tubes per bank used to generate the air-side profile
        /// </summary>
        public double BaselineTubesPerBank
        {
            get { return mUserTubesPerBank; }
            set { mUserTubesPerBank = value; }
        }

        /// <summary>
        /// Polynomial coefficients of the velocity profile [a0,a1,a2,...ai] where ai is the coeffienct of the ith power. each is dependent in height from the baseline
        /// </summary>
        public double[] ProfilePolynomial
        {
            get 
            {
                // An unset polynomial reads as an empty array rather than null; passing that to
                // the evaluate methods will index out of range.
                if (mUserPolynomial == null) return new double[0];
                return (double[])mUserPolynomial.Clone(); 
            }
            set 
            {
                // The setter copies the caller's array, and null is stored as an empty array, so
                // after any set the field is never null.
                if (value != null)
                {
                    mUserPolynomial = new double[value.Length];
                    Array.Copy(value,mUserPolynomial,value.Length);
                }
                else
                    mUserPolynomial = new double[0];
            }
        }

        private double mUserFlowRate;
        private double mUserHeight;
        private double mUserTubesPerBank;
        private double[] mUserPolynomial;
        protected double mBaselineTubeLength;

        #region ICloneable Members

        /// <summary>
        /// A clone of the HXUserAirSideVelocityProfile
        /// </summary>
        /// <returns>A cloned HXUserAirSideVelocityProfile</returns>
        public object Clone()
        {
            HXUserAirVelocityProfile obj = (HXUserAirVelocityProfile)this.MemberwiseClone();

            // The field is null only if the polynomial was never set; otherwise the clone gets its
            // own coefficient copy.
            if (mUserPolynomial != null)
                obj.mUserPolynomial = (double[])mUserPolynomial.Clone();

            return obj;

        }

        #endregion

        /// <summary>
        /// Detemine the value of the polynomial at height h
        /// </summary>
        /// <param name="coeffs">The polynomial coefficients</param>
        /// <param name="h">The value in SI units at which to evaluate the polynomial</param>
        /// <returns>Profile Value</returns>
        public static double EvaluateUserPolynomial(double[] coeffs, double h)
        {
            double result = 0.0;

            result = coeffs[coeffs.Length - 1];
            for (int i = (coeffs.Length - 2); i >= 0; i--)
            {
                result = coeffs[i] + h * result;
            }

            return result;
        }

        /// <summary>
        /// Evaluates the Air-Side flow rate by integrating over the profle.
        /// </summary>
        /// <param name="inCoeffs">The polynomial coefficients</param>
        /// <param name="tubeLength">Length of the tubes in SI units</param>
        /// <param name="lowHeight">The low end of the height of the integration in SI units</param>
        /// <param name="highHeight">The high end of the height of the integration in SI units</param>
        /// <returns>Integrated Volume Flow Rate</returns>
        public static double EvaluateVolumeAirFlow(double[] inCoeffs, double tubeLength, double lowHeight, double highHeight)
        {
            double value = 0;
            double value2 = 0;

            // The top coefficient is divided by its power plus one, which equals the array length.
            value = inCoeffs[inCoeffs.Length - 1] / inCoeffs.Length;
            value2 = value;

            for (int i = (inCoeffs.Length - 2); i >= 0; i--)
            {
                // Both bounds are run through Horner together over the coefficients divided by
                // (i+1); this leaves the antiderivative short one factor of h.
                value = inCoeffs[i] / (i + 1.0) + highHeight * value;
                value2 = inCoeffs[i] / (i + 1.0) + lowHeight * value2;
            }

            // This multiplication supplies the missing factor of h, so each term rises one power
            // as the antiderivative needs.
            value = value * highHeight;
            value2 = value2 * lowHeight;

            return tubeLength * (value - value2);
        }
    }
}
