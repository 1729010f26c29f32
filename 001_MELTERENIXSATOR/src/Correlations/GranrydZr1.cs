using System;

using MELTEREN.IXSATOR.Common.Interfaces;
namespace MELTEREN.IXSATOR.Correlations
{
    /// <summary>
    ///  GranrydZr1 is an implementation of Granryd's Air HTC correlation.
    /// </summary>
    public class GranrydZr1 : IAirHTCCorrelations<AirHTCDPInputs>
    {
        public GranrydZr1()
        { }

        /// <summary>Calculate Air HTC based on Granryd correlation (munged) </summary>
        /// <param name="inputs"><see cref="AirHTCDPInputs">AirHTCDPInputs</see>An <b>inputs</b> object that holds all the air specific properties nedded for the calculation.</param>
        /// <returns>Air side heat transfer coefficient</returns>
        public double GetAHTC(AirHTCDPInputs inputs)
        {
            // Only an upper limit on tube banks is checked; zero or negative Columns reaches Getkz
            // and EvalInline, where 1/x fails.
            if (inputs.Columns > 5)
            {
                throw new System.ArgumentException("Air HTC correlation valid for 1 through 5 tube banks");
            }

            double U_air = inputs.AirAvgVelocity;

            // Calculate the Reynolds number
            double fs = inputs.FinSpacing;
            // Fin height is split evenly among rows to get the channel height used for the
            // hydraulic diameter.
            double d_h = (inputs.FinHeight / inputs.Rows);
            // Hydraulic diameter of a rectangular passage, 2ab/(a+b); for example fs 2 and d_h 10
            // give 40/12, about 3.33.
            double de_fin = 2.0 * fs * d_h / (fs + d_h);
            // D is the Reynolds number based on de_fin, not a diameter; every later branch and
            // factor keys off it.
            double D = U_air * de_fin * inputs.AirDensity / inputs.AirViscosity;

            // Get the k_z and k_Re factors
            double kz = Getkz(inputs, D) ;
            double kre = Getkre(inputs, D) ;
            double kA = GetkA(inputs);
            // kF is 1.0 here; the other Granryd variants use 1.19 and 1.30, which changes how far
            // fj rises above 1.05.
            double kF = 1.0 ;

            // With kre 0 (low Reynolds) fj stays at 1.05; with kre 1 it becomes kA*kF, so kre
            // blends between the two.
            double fj = 1.05 + kre * (kA * kF - 1.05);

            double J_SH;
            double fw = inputs.FinWidth;
            // Three Reynolds bands pick the smooth-channel Nusselt fit: below 2500, above 7000,
            // and the transition band between them.
            if (D < 2500.0)
                J_SH = 2.09 * System.Math.Pow((D * de_fin / fw), 0.35);
            else if (D > 7000.0)
                J_SH = 0.0358 * System.Math.Pow(D, 0.8) * System.Math.Pow((de_fin / fw), 0.2);
            else
                J_SH = 0.407 * System.Math.Pow(D, 0.55) * System.Math.Pow((de_fin / fw), 0.3);


            // J_SH is used as a Nusselt number, giving h = Nu*k/de_fin.
            double h_SH = J_SH * inputs.AirConductivity / de_fin;
            double hair = h_SH * fj * kz;

            return hair;
        }

        /// <summary>Gets the k_A factor for the air side </summary>
        /// <param name="inputs"><see cref="AirHTCDPInputs">AirHTCDPInputs</see>An <b>inputs</b> object that holds the air specific properties nedded to
        /// calculate the area fraction</param>
        /// <returns>the k_A factor</returns>
        private double GetkA(AirHTCDPInputs inputs)
        {
            double ATube = inputs.TubeArea;
            double AFin = inputs.FinArea;
            double ATot = ATube + AFin;

            // TubeConfiguration 0 means in-line and any other value is treated as staggered.
            if (inputs.TubeConfiguration == 0) // 0 corresponds to in-line
            {
                return 1.92 * System.Math.Pow((ATube / ATot), 0.13); 
            }
            else  // staggered
            {
                return 2.39 * System.Math.Pow((ATube / ATot), 0.19); 
            }
            
        }


        /// <summary>Gets the kre factor for the air side</summary>
        /// <param name="Re"><see cref="System.Double">Double</see> Reynolds number</param>
        /// <returns>the k_re factor</returns>
        private double Getkre(AirHTCDPInputs inputs, double Re)
        {
            if (inputs.TubeConfiguration == 0) // 0 corresponds to in-line
            {
                // The returned factor rises from 0 at Re 1000 to about 1.01 at Re 6000, where it
                // is then capped at 1.0.
                if (Re <= 1000.0)
                    return 0.0;
                else if (Re >= 6000.0)
                    return 1.0;
                else
                    return System.Math.Pow((Re / 1000.0), 0.39) - 1.0;
            }
            else  // staggered
            {

                // For staggered tubes the ramp runs from Re 500 to 5000; (10)^0.30-1 is about
                // 0.995, just below the cap.
                if (Re <= 500.0)
                    return 0.0;
                else if (Re >= 5000.0)
                    return 1.0;
                else
                    return System.Math.Pow((Re / 500.0), 0.30) - 1.0;

            }
        }

        /// <summary>Gets the kz factor for the air side</summary>
        /// <param name="inputs"><see cref="AirHTCDPInputs">AirHTCDPInputs</see>An <b>inputs</b> object that holds the air specific properties nedded to
        /// calculate the kz factor</param>
        /// <param name="Re">Reynolds number</param>
        /// <returns>the k_z factor</returns>
        private double Getkz(AirHTCDPInputs inputs, double Re)
        {
            double kz = 0.0;

            // Columns, the number of tube banks, is passed as the row count used by the fits.
            double nRows = inputs.Columns;

            if (inputs.TubeConfiguration == 0) // -> In-line
            {
                // Reynolds is clamped to 1000..5000 before the fit is evaluated, so the surface is
                // never extrapolated in Re.
                if (Re <= 1000)
                {
                    kz = EvalInline(nRows, 1000.0);
                }
                else if (Re >= 5000.0)
                {
                    kz = EvalInline(nRows, 5000.0);
                }
                else
                {
                    kz = EvalInline(nRows, Re);
                }
            }
            else
            {          // -> staggered
                if (Re <= 1000)
                {
                    kz = EvalStag(nRows, 1000.0);
                }
                else if (Re >= 5000.0) 
                {
                    kz = EvalStag(nRows, 5000.0);
                }
                else
                {
                    kz = EvalStag(nRows, Re);
                }
            }

            return kz;
        }


        /// <summary>
        /// Curve-fit surface in bank count x and Reynolds number y, built from two error-function
        /// steps and their product.
        /// </summary>
        private double EvalStag(double x, double y)
        {
            //* Created from TABLECURVE 2D v5.01 command package created for OQ03_3CU.DAT
            //* Equation selection was automatic using default library and constants
            //* A = 2.85767758
            //* B = -1.995133344
            //* C = -2.986410593
            //* D = 3.209570291
            double result;
            double f = 0.5 * (1.0 + erf((x - (-3.023694601094089)) / (3.8335622123694777)));
            double g = 0.5 * (1.0 + erf((y - 2519.250573174774) / (1328.324383199619)));
            result = 2.85767757669557 - 1.995133343627572 * f - 2.986410593001153 * g + 3.209570291069559 * f * g;
            return result;
       }

       private double erf(double x)
       {
           double z;
           double Z, t, ans;

           double ax = System.Math.Abs(x);

           // Beyond |x| 5.94 erf is taken as exactly plus or minus 1.
           if (ax > 5.94)
           {
               if (x < 0)
                   return -1.0;

               return 1.0;
           }
           
           Z = ax;
           // Rational approximation of erfc built on t = 1/(1+|x|/2); it computes erfc(|x|) =
           // t*exp(-x^2+ans) and mirrors it for negative x.
           t = 1.0 / (1.0 + 0.5 * Z);
           ans = (-1.265512123484645 + t *
             (2.413446064151486 + t *
             (-9.923502804068757 + t *
             (13.30227627857427 + t *
             (-24.31939647870131 + t *
             (23.69235092477504 + t *
             (-22.19704395697156 + t *
             (17.33962064613528 + t *
             (-6.393856404424753 + t *
             (6.048145478410007 + t *
             (0.2817878807093651 + t *
             (0.93891309129576 + t *
              0.0827714035998164)))))))))))) /
             (1.0 + t *
             (-1.116896502152423 + t *
             (7.255249579620269 + t *
             (-5.04343612003707 + t *
             (17.24018785565654 + t *
             (-6.152935277515339 + t *
             (17.01615603408679 + t *
             (-1.320849599715369 + t *
             (7.600531901165844 + t *
             (0.9298597410369911 + t *
             (1.484046041424923 + t *
             (0.2456375141642222 + t *
              0.06979297013258348))))))))))));

           z = t * System.Math.Exp(-x * x + ans);

           if (x >= 0) return 1.0 - z;
           return z - 1.0;

        }
       private double EvalInline(double x, double y)
       {
           // The fit is in the inverse of the bank count, so x must be nonzero.
           x = 1.0 / x;
           double result = 0.8000724026748092 + x * (0.3518700828197657 + x * (-0.2085492243215483 + x * 0.1333333333333306)) + y * (-7.426622987971673E-05 + y * (4.796932617388818E-08 + y * - 4.267625089532387E-12)) + x * y * (-3.025893258623187E-05 + y * - 9.291670030493996E-09 + x * 1.492647228039425E-06);
           return result;
       }

        
    }
}
