using System;
using MELTEREN.IXSATOR.Common.Interfaces;
using MELTEREN.IXSATOR.Correlations;
namespace MELTEREN.IXSATOR.Correlations
{
    /// <summary>
    ///  GranrydZr2 is an implementation of Granryd’s air-side heat transfer coefficient correlation.
    /// </summary>
    public class GranrydZr2 : IAirHTCCorrelations<AirHTCDPInputs>
    {
        public GranrydZr2()
        { }

        /// <summary>Calculate Air HTC based on Granryd correlation</summary>
        /// <param name="inputs"><see cref="AirHTCDPInputs">AirHTCDPInputs</see>An <b>inputs</b> object that holds all the air specific properties nedded for the calculation.</param>
        /// <returns>Air side heat transfer coefficient</returns>
        public double GetAHTC(AirHTCDPInputs inputs)
        {
            // This applies a lower limit of 2 because the function was
            // curve-fit to only accept rows >= 2.
            if (inputs.Columns < 2 || inputs.Columns > 6)
            {
                throw new System.ArgumentException("Air HTC correlation valid for 2 through 6 tube banks");
            }

            double U_air = inputs.AirAvgVelocity;

            // Calculate the Reynolds number
            double fs = inputs.FinSpacing;
            double d_h = (inputs.FinHeight / inputs.Rows);
            double de_fin = 2.0 * fs * d_h / (fs + d_h);
            double D = U_air * de_fin * inputs.AirDensity / inputs.AirViscosity;

            // Get the k_z and k_Re factors
            double kz = Getkz(inputs, D);
            double kre = Getkre(inputs, D);
            double kA = GetkA(inputs);
            // kF is 1.19 for this variant and scales kA inside fj.
            double kF = 1.19;

            double fj = 1.05 + kre * (kA * kF - 1.05);

            double J_SH;
            double fw = inputs.FinWidth;
            if (D < 2500.0)
                J_SH = 2.09 * System.Math.Pow((D * de_fin / fw), 0.35);
            else if (D > 7000.0)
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
            double ATube = inputs.TubeArea;
            double AFin = inputs.FinArea;
            double ATot = ATube + AFin;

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
            // The bank count is halved before the fits; 2 to 6 banks become 1 to 3.
            double nRows = (inputs.Columns / 2.0);

            if (inputs.TubeConfiguration == 0) // -> In-line
            {

                if (Re <= 1000.0)
                {
                    // Reynolds is clamped to 1000..5000 so the fits are only used within that
                    // band.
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
                if (Re <= 1000.0)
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
        /// Fit terms are log-normal in x and Gaussian in y; x must be positive for Math.Log.
        /// </summary>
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
            //    A = 0.51232097 
            //    B = 1.3842881 
            //    C = -1.8827117 
            //    D = 1.0669528 
            //    E = 7.3952631E-05 
            //    F = 2.3401918E-08 
            //    G = -4.6014530E-12 
            //    H = -0.00015300172 
            //    I = 1.8000288E-08 
            //    J = -3.0315789E-05 
            //    Y' = A + B * X1^-1 + C * X1^-2 + D * X1^-3 + E * X2 + F * X2^2 + G * X2^3 + H * X1^-1 * X2 + I * X1^-1 * X2^2 + J * X1^-2 * X2 

            x = 1 / x;

            // Cubic in 1/x and in y with cross terms; y is at most 5000 here because of the clamp
            // in Getkz.
            double z = 0.5123209680114881 +
                1.384288111320151   * x -
                1.882711699248396   * x * x +
                1.066952792891469   * x * x * x +
                7.395263130702512e-05  * y +
                2.34019180331791e-08  * y * y -
               4.601452982707456e-12  * y * y * y -
               0.0001530017221018245 * x * y +
               1.800028828136263e-08  * x * y * y -
               3.031578947368393e-05     * x * x * y;

            return z;
        }

    }
}
