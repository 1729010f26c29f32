using System;

using MELTEREN.IXSATOR.Common.Interfaces;
using MELTEREN.IXSATOR.Correlations;

namespace MELTEREN.IXSATOR.Correlations
{
    /// <summary>
    ///  GranrydZr3 is an implementation of Granryd’s air-side heat transfer coefficient correlation.
    /// </summary>
    public class GranrydZr3 : IAirHTCCorrelations<AirHTCDPInputs>
    {
        public GranrydZr3()
        { }

        /// <summary>Calculate Air HTC based on Granryd correlation</summary>
        /// <param name="inputs"><see cref="AirHTCDPInputs">AirHTCDPInputs</see>An <b>inputs</b> object that holds all the air specific properties nedded for the calculation.</param>
        /// <returns>Air side heat transfer coefficient</returns>		
        public double GetAHTC( AirHTCDPInputs inputs  )
        {
            // Only in-line arrays of 3 to 9 banks are accepted, which is why Getkz below never
            // checks the configuration.
            if (inputs.Columns < 3 || inputs.TubeConfiguration != 0 || inputs.Columns > 9)
            {
                throw new System.ArgumentException("Air HTC correlation not valid for less than 3 tube banks, more than 9 tube banks  and staggered configurations");
            }

            double U_air= inputs.AirAvgVelocity;
            
            // Calculate the Reynolds number
            double fs     = inputs.FinSpacing ;
            double d_h    = (inputs.FinHeight / inputs.Rows);
            double de_fin = 2.0 * fs * d_h / (fs + d_h);
            double D      = U_air * de_fin * inputs.AirDensity / inputs.AirViscosity;

            // Get the k_z and k_Re factors
            double kz  = Getkz (inputs, D);
            double kre = Getkre(inputs, D);
            double kA  = GetkA(inputs);
            // kF is 1.30 for this variant.
            double kF  = 1.30;

            double fj = 1.05 + kre * (kA * kF - 1.05);

            double J_SH;
            double fw = inputs.FinWidth;
            if (D < 2500.00)
                J_SH = 2.09 * System.Math.Pow((D * de_fin / fw), 0.35);
            else if (D > 7000)
                J_SH = 0.0358 * System.Math.Pow(D, 0.8) * System.Math.Pow((de_fin / fw), 0.2);
            else
                J_SH = 0.407 * System.Math.Pow(D, 0.55) * System.Math.Pow((de_fin / fw), 0.3);

            double h_SH = J_SH * inputs.AirConductivity / de_fin;
            double hair = h_SH * fj * kz;
            
            return hair;
        }

        /// <summary>Gets the k_A factor for the air side</summary>
        /// <param name="inputs"><see cref="AirHTCDPInputs">AirHTCDPInputs</see>An <b>inputs</b> object that holds the air specific properties nedded to
        /// calculate the area fraction</param>
        /// <returns>the k_A factor</returns>
        private double GetkA(AirHTCDPInputs inputs)
        {
            double ATube = inputs.TubeArea ;
            double AFin = inputs.FinArea ;
            double ATot = ATube + AFin  ;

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
                if (Re <= 1000.0)
                    return 0.0;
                else if (Re >= 6000.0)
                    return 1.0;
                else
                    return System.Math.Pow((Re / 1000.0), 0.39) - 1.0;
            }
            else  // staggered
            {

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
            double kz = 0;

            // The bank count is divided by 3, so 3 to 9 banks become 1 to 3.
            double nRows = (inputs.Columns / 3.0);

                    // Only the in-line fit is used; staggered input was rejected in GetAHTC, and
                    // EvalStag is never called.
                    if (Re <= 1000.0)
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

            return kz;
        }


        private double EvalStag(double x, double y)
        {
            //* Created from TableCurve 2D v5.01 command package created for Grank_Stag.DAT
            //* Equation selection was automatic using default library and constants
            //* A = 0.998858
            //* B = 0.0676513
            //* C = 0.00602745
            //* D = -0.229872

            double z;

            z = 0.9988580199872936 + 
                0.06765133431273437  * System.Math.Exp(-0.5 * (System.Math.Log(x / 2.652139053953176) / 0.3574323951953753) * (System.Math.Log(x / 2.652139053953176) / 0.3574323951953753)) + 
                0.006027445076300153 * System.Math.Exp(-0.5 * ((y - 307.9305851405703) / 924.6621583237134) * ((y - 307.9305851405703) / 924.6621583237134)) - 
                0.2298717343004284  * System.Math.Exp(-0.5 * (System.Math.Log(x / 2.652139053953176) / 0.3574323951953753) * (System.Math.Log(x / 2.652139053953176) / 0.3574323951953753)) * System.Math.Exp(-0.5 * ((y - 307.9305851405703) / 924.6621583237134) * ((y - 307.9305851405703) / 924.6621583237134));



            return z;
        }


        private double EvalInline(double x, double y)
        {
            //    Created from TableCurve 2D v5.01 
            //    command package created for Gritum_In.dat 
            //    Equation selection was automatic using 
            //    the default library and constants 
            //    A = 1.0001476 
            //    B = -0.20304326 
            //    C = 0.26421191 
            //    D = 8.2405841E-06 
            //    Y' = A + B * (0.5 * (1. + erf((X1 - 1.847624871) / (0.2488268914)))) + C * (0.5 * (1. + erf((X1 - 1.847624871) / (0.2488268914)))) * (0.5 * (1. + erf((X2 - 1441.070893) / (898.1033748)))) + D * (0.5 * (1. + erf((X2 - 1441.070893) / (898.1033748)))) 
            double z;
            // X and Y are smooth 0-to-1 steps centred at x of about 1.85 and Re of about 1441, as
            // in the fit formula above.
            double X = 0.5 * (1.0 + erf((x - 1.847624870589761) / (0.24882689140914002)));
            double Y = 0.5 * (1.0 + erf((y - 1441.070893354144) / (898.1033747785763)));
            z = 1.000147612601165 - 0.2030432553490317 * X + 8.240584057340116E-06 * Y + 0.2642119103430079 * X * Y;
            return z;
        }

        private double erf(double x)
        {
            double z;
            double Z, t, ans;

            double ax = System.Math.Abs(x);

            // Outside |x| 5.94 erf saturates at plus or minus 1.
            if (ax > 5.94)
            {
                if (x < 0)
                    return -1.0;

                return 1.0;
            }
            
            Z = ax;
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
    }
}
