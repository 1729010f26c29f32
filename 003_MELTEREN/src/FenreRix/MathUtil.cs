using System;

namespace MELTEREN.FenreRix
{
    public class MathUtil
    {
        //returns the magnitude of a with the sign of b
        public static double SIGN(double a, double b)
        {
            // Zero and negative zero both compare as non-negative here, so b of -0.0 still gives a
            // positive result.
            if (b >= 0)
            {
                return Math.Abs(a);
            }
            else
            {
                return -(Math.Abs(a));
            }
        }

        public static int Pow(int x, int y)
        {
            int a;
            int val = 1;
            // A zero or negative y skips the loop and returns 1; large results wrap silently
            // without overflow checking.
            for (a = 0; a < y; a++)
            {
                val = val * x;
            }
            return val;
        }

        /// <summary>
        /// Copy a managed array to native array
        /// </summary>
        public static unsafe void CopyToNativeVector(double[] source, double* dest, int length)
        {
            // The caller must make sure dest holds at least length doubles; only source is
            // bounds-checked.
            for (int i = 0; i<length; i++)
            {
                dest[i] = source[i];
            }
        }

        /// <summary>
        /// Copy a native array to a managed array
        /// </summary>
        public static unsafe void CopyFromNativeVector(double* source, int length, double[] dest)
        {
            // Reading past the end of source is unchecked; dest throws once i reaches its length.
            for (int i = 0; i < length; i++)
            {
                dest[i] = source[i];
            }
        }
    }
}
