using System;

using MELTEREN.IXSATOR.Common;

using MELTEREN.IXSATOR.Common.Interfaces;

namespace MELTEREN.IXSATOR.Correlations
{
    /// <summary>
    ///  A set of methods belonging to a class containing Air HTC correlations for flat microchannel 
    ///  heat exchangers, excluding Granryd correlations.
    /// </summary>
    public class MCAHTCCorrelationsCode
    {
        public MCAHTCCorrelationsCode()
        { }

        ///  The following list contains the implimented correlations, numbered by the hierarchical 
        ///  order in which they should be called.  This should match the MCHTCCorrelationID list 
        ///  defined in Config.xml.
        ///	6. AirMCDongChenChenZhangZhouLouverMCHTC: Dong J, Chen J, Chen Z, Zhang W & Zhou Y Heat 
        ///	   Transfer and Pressure Drop Correlations for the Multi-Louvered Fin Compact Heat 
        ///	   Exchangers Energy Conversion and Management 48 (2007) 1506-1513. 
        public static void DongChenChenZhangZhouLouverMCHTC(AirHTCDPInputs inputs, double[,] inputVAir, double[,] outputHTC)
        {
            // Only fin types 3 and 7 are accepted by the louvered correlations in this class.
            if (inputs.FinType != 3 && inputs.FinType != 7)
                throw new ArgumentException("Invalid fin type for Air HTC correlation.");

            // This pitch is the clear gap between tubes, tube spacing minus tube height.
            double pitch = inputs.TubeVerticalSpacing - inputs.TubeHeight;
            double Ff = inputs.FinSpacing + inputs.FinThickness;
            // LouverAngle is stored in radians and converted to degrees because the fit uses
            // theta/90.
            double theta = inputs.LouverAngle * 180 / Math.PI;
            double h = inputs.FinDepth;
            double lp = inputs.LouverLength;
            double p = inputs.LouverPitch;
            double t = inputs.FinThickness;

            double fa = inputs.FaceArea;
            double ffa = inputs.MinimumFreeFlowArea;

            // Loop bounds come from the array size, skipping index 0, so outputHTC must be at
            // least as large as inputVAir.
            int iRows = inputVAir.GetLength(0) - 1;
            int j2Cols = inputVAir.GetLength(1) - 1;

            for (int i = 1; i <= iRows; i++)
                for (int j = 1; j <= j2Cols; j++)
                {
                    double uair = inputVAir[i, j];

                    double vAirMax = fa * uair / ffa;
                    double Re_Lp = vAirMax * p * inputs.AirDensity / inputs.AirViscosity;
                    double Gmax = vAirMax * inputs.AirDensity;

                    double j_scoc = ((0.26712) *
                                    Math.Pow(Re_Lp, -0.1944) *
                                    Math.Pow(theta / 90, 0.257) *
                                    Math.Pow((Ff / p), -0.5177) *
                                    Math.Pow((pitch / p), -1.9045) *
                                    Math.Pow((lp / p), 1.7159) *
                                    Math.Pow((h / p), -0.2147) *
                                    Math.Pow((t / p), -0.05));

                    double Pr = inputs.AirViscosity * inputs.AirSpecificHeat / inputs.AirConductivity;

                    // Dividing by Pr^(2/3) turns the fit value into the Colburn j used for h =
                    // j*G*cp.
                    double jFactor = j_scoc / Math.Pow(Pr, 2.0 / 3.0);

                    double hAir = jFactor * Gmax * inputs.AirSpecificHeat;
                    outputHTC[i, j] = hAir;
                }
        }


        ///  The following list contains the implimented correlations, numbered by the hierarchical 
        ///  order in which they should be called.  This should match the MCHTCCorrelationID list 
        ///  defined in Config.xml.
        ///	2. AirMCKaysLondonMCHTC: Kays, W.M. & London, A.L. Compact Heat Exchangers, 2nd Ed., 
        ///	   McGraw-Hill (1964)
        // (from flathxexg).  Also appears in Guo, J., Cai, L., Chen, J. & Zhou, Y. Performance  
        //    Analysis of Microchannel Heat Exchangers with Different Pipelayouts Applied Thermal
        //	  Engineering 30 (2010) 1882-1894.
        public static void KaysLondonMCHTC(AirHTCDPInputs inputs, double[,] inputVAir, double[,] outputHTC)
        {
            // Only plain fins (type 0) are accepted here.
            if (inputs.FinType != 0)
                throw new ArgumentException("Invalid fin type for Air HTC correlation.");

            double j, nLam, vAirMax;
            long i, j2;

            double l = inputs.TubeHeight;
            double wp = inputs.TubeLength;
            double di = inputs.TubeWidth;
            double t, pitch, afs, aff, hp, ps, at;
            double s = inputs.FinSpacing;
            double m2 = inputs.FinThickness;
            double e = inputs.TubeVerticalSpacing;
            double nRows = inputs.Rows * inputs.Columns;

            t = s + m2;
            pitch = e - l;
            // Lamella count is the truncated number of fin pitches along the tube; it is computed
            // twice with the same result.
            nLam = (long)(wp / t);
            aff = inputs.TubeArea;
            afs = inputs.FinArea;

            at = aff + afs;
            nLam = (long)(wp / t);
            // hp and ps use (nRows-1) and (nLam-1), so a single tube or a single lamella makes ps
            // zero and the velocity ratio infinite.
            hp = ((float)nRows - 1F) * e * wp;
            ps = pitch * s * ((float)nLam - 1F) * ((float)nRows - 1F);
            
            double rho = inputs.AirDensity;
            double cp = inputs.AirSpecificHeat;
            double nu = inputs.AirViscosity;

            // Ratio used to scale face velocity up to core velocity in place of the
            // face-to-free-flow area ratio.
            double A_F_h = (hp / ps) ;

            // j holds the Prandtl number here; it is raised to the power 2/3 to turn the fit
            // value into the Colburn j used for h.
            j = cp * nu / inputs.AirConductivity ;
            int iRows = inputVAir.GetLength(0) - 1;
            int j2Cols = inputVAir.GetLength(1) - 1;


            for (i = 1; i <= iRows; i++)
                for (j2 = 1; j2 <= j2Cols; j2++)
                {
                    double yU = inputVAir[i, j2];
                    vAirMax = A_F_h * yU;
                    
                    double eta_h;
                    // 4*d*A/At is a hydraulic-diameter-like length for the Reynolds number.
                    double alpha3 = 4.0 * di * ps / at;

                    eta_h = (rho * vAirMax * alpha3 / nu);

                    double rateConstant;
                    rateConstant =  0.0538 * Math.Pow(eta_h, -0.401) ;

                    double h_j = rateConstant / Math.Pow(j, 2.0 / 3.0);
                    double hair = h_j * ( rho * vAirMax ) * cp;

                    outputHTC[i, j2] = hair;
                }



        }

        /// <summary>Chang & Wang correlation for Louvered Fins  Chang, Y.-J., Hsu, K.C., Lin, Y.-T. &
        ///	    Wang, C.-C. A generalized Friction Correlation for Louver Fin Geometry International
        ///	    Journal of Heat and Mass Transfer 43 (2000) 2237-2243.  (Appears in IDEL model.)</summary>
        public static void ChangWangLouverMCHTC(AirHTCDPInputs inputs, double[,] inputVAir, double[,] outputHTC)
        {
            if (inputs.FinType != 3 && inputs.FinType != 7)
                throw new ArgumentException("Invalid fin type for Air HTC correlation.");

            // Inputs here come from the rows, columns and tube geometry rather than the face and
            // free-flow areas.
            double k, rho, cp, nu, Nx, Nt, theta, Ff, p, lp, pitch, t, d0, l, c, e, Pr;
            double Gmax = 0;
            double vAirMax = 0;
            double Re = 0;
            double j = 0;
            double hAir;
            long i, j2, Nlams;
            double Lc, Le, De;

            k = inputs.AirConductivity;
            rho = inputs.AirDensity;
            cp = inputs.AirSpecificHeat;
            nu = inputs.AirViscosity;
            Nx = inputs.Rows;
            Nt = inputs.Columns;

            theta = inputs.LouverAngle * 180 / Math.PI;// Louver angle
            Ff = inputs.FinSpacing + inputs.FinThickness;  //Width of entire fin
            p = inputs.LouverPitch;
            lp = inputs.LouverLength;
            pitch = inputs.TubeVerticalSpacing - inputs.TubeHeight;  // pitch, the spacing of mannifolds = sc
            t = inputs.FinThickness;
            // The tube depth is multiplied by the number of banks to give the total flow depth for
            // the fit.
            d0 = inputs.TubeWidth * Nt;
            l = inputs.TubeHeight;              // Height of tube (flattened dimension)
            c = inputs.TubeVerticalSpacing;     // space between tubes vertical = e

            e = c - l;  //Gap between tube and fin
            // Lamella count per tube is the truncated tube length over fin pitch.
            Nlams = (long)(inputs.TubeLength / Ff);
            Lc = ((Nx - 1) * c + l) * inputs.TubeLength;
            Le = (Nx - 1) * e * inputs.TubeLength;
            // Free-flow area is the gap area minus the blockage of all fins; Nx of 1 makes Le and
            // De zero.
            De = Le - (Nx - 1) * (Nlams * pitch * t);
            Pr = nu * cp / k;

            double a = System.Math.Pow(theta / 90, 0.27);    // ^0.27
            double ln = System.Math.Pow(Ff / p, -0.14);      // ^-0.14
            double l1 = System.Math.Pow(pitch / p, -0.29);   // ^-0.29
            double b = System.Math.Pow(d0 / p, -0.23);       // ^-0.23
            double c1 = System.Math.Pow(lp / p, 0.68);       // ^0.68
            double c2 = System.Math.Pow(c / p, -0.28);       // ^-0.28
            double td = System.Math.Pow(t / p, -0.05);       // ^-0.05

            // The geometry-only part of j is computed once; only the Reynolds term changes inside
            // the loop.
            double j_scoc = a * ln * l1 * b * c1 * c2 * td;

            int iRows = inputVAir.GetLength(0) - 1;
            int j2Cols = inputVAir.GetLength(1) - 1;

            for (i = 1; i <= iRows; i++)
                for (j2 = 1; j2 <= j2Cols; j2++)
                {
                    double uair = inputVAir[i, j2];
                    // The core velocity scales by the overall-to-free-flow area ratio Lc/De.
                    vAirMax = Lc * uair / De;

                    Re = vAirMax * p * rho / nu;
                    Gmax = rho * vAirMax;

                    j = j_scoc * System.Math.Pow(Re, -0.49);
                    // The value written inside the loop is overwritten each pass, so only the last
                    // cell's j and Re remain after the loop.
                    inputs.CalculatedjFactor = j;

                    double j_scoc1 = j / Math.Pow(Pr, (2.0 / 3.0));

                    hAir = j_scoc1 * Gmax * cp;

                    outputHTC[i, j2] = hAir;
                }
            inputs.CalculatedjFactor = j;
            inputs.CalculatedRe = Re;

            return;
        }


        /// <summary>Park & Jacobi Louvered Fins correlation</summary>
        /// <remarks>
        /// Park, C. Y., Jacobi, A. M.,  'Air-Side Heat Transfer and Friction Correlations for Flat-Tube/Louvered-Plate
        /// Parallel-Flow Heat Exchangers,' International Journal of Heat and Mass Transfer Vol. 47,   pp. 1151-1163.  2004
        /// </remarks>
        public static void ParkJacobiMCHTC(AirHTCDPInputs airinputs, double[,] inputVAir, double[,] outputHTC)
        {
            if (airinputs.FinType != 3 && airinputs.FinType != 7)
                throw new ArgumentException("Invalid fin type for Air HTC correlation.");

            double Theta, Fl, Ft, Tp, Lp, D, h, delta_element, P_t;
            double alpha, beta, delta, gamma_val, epsilon, Theta_val, Zeta, eta, xi, omega, psi, phi, chi, c0;
	        // ***	input coefficients		
            alpha = 0.049;
            beta = 0.142;
            delta = -0.0065;
            gamma_val = -0.00874 ;
            epsilon = -0.458;
            Theta_val = 0.301;
            Zeta = 2.62;
            eta = -0.902;
            xi = 0.54;
            omega = -0.259;
            psi = 0.149;
            phi = -0.0881;
            chi = 0.219;
            c0 = 0.872;
            // ***	input parameters										

            Theta = airinputs.LouverAngle;   
	        // In this correlation LouverPitch is used as Fl and FinSpacing plus FinThickness as
	        // the fin pitch D.
	        Fl    = airinputs.LouverPitch;    
	        D     = airinputs.FinSpacing + airinputs.FinThickness;     
	        delta_element = airinputs.TubeVerticalSpacing - airinputs.TubeHeight; 
	        // Diagonal distance between the gap and fin pitch, used as the film period for
	        // staggered arrays.
	        P_t   = Math.Sqrt(delta_element * delta_element + D * D);		// If the array is in-line, the period of film spacing would be
										        // same as delta. If the array is staggered, the period would be P_t.
            Ft    = airinputs.FinThickness;
            Tp    = airinputs.TubeVerticalSpacing;
	        Lp    = airinputs.LouverLength;   
	        h     = airinputs.FinDepth;       

            // alpha_j of 2.0 appears in the depth ratio h/(alpha_j*D) and as a power term.
            double alpha_j = 2.0;
            double rho = airinputs.AirDensity;
            double mu = airinputs.AirViscosity;
            double k = airinputs.AirConductivity;
            double Pr = mu * airinputs.AirSpecificHeat / k;

	        // calculations
            double uair = 0.0; double vAirMax = 0.0; double Gh = 0.0; double Re_h = 0.0;
            double j_core = 0.0; double htc = 0.0;

            double fa = airinputs.FaceArea;
            double ffa = airinputs.MinimumFreeFlowArea;

            int rows = inputVAir.GetLength(0) -1;
            int cols = inputVAir.GetLength(1) -1;

           for (int i = 1; i <= rows; i++)
            {
                for (int j2 = 1; j2 <= cols; j2++)
                {
                    uair = inputVAir[i, j2];
                    vAirMax = fa * uair / ffa;

                    // The Reynolds number is based on the louver pitch Fl.
                    Re_h = vAirMax * Fl * rho / mu;
                    Gh = rho * vAirMax;
                    // Colburn Factor Calculation
                    
                    double c2 = System.Math.Pow(Re_h, (epsilon + gamma_val * System.Math.Cosh(D / Fl - 1.0)));
                    double c3 = 1.0 - System.Math.Sin(Theta * Fl / D) / System.Math.Cosh(alpha * Re_h - beta * h / (alpha_j * D));
                    // The Theta angle is used in radians by Tan, Sin and Math.Pow here.
                    double d3 = 1.0 - delta * System.Math.Tan(Theta) * (h / (alpha_j * D)) * System.Math.Cos(2.0 * Math.PI * (D / (Fl * System.Math.Tan(Theta)) - 1.8));
                    
                    j_core = c0 * c2 * c3 * d3 *
                            Math.Pow(Theta, chi) *
                            Math.Pow(alpha_j, phi) *
                            Math.Pow((P_t / Fl), psi) *
                            Math.Pow((h / D), omega) *
                            Math.Pow((Lp / P_t), xi) *
                            Math.Pow((P_t / Tp), eta) *
                            Math.Pow((1.0 - Ft / Fl), Zeta) *
                            Math.Pow((Fl / D), Theta_val);

                    htc = j_core / Math.Pow(Pr, 2.0 / 3.0) * Gh * airinputs.AirSpecificHeat;
                    outputHTC[i, j2] = htc;
                }
            }
        }


    	/// <summary> Kim louvered-fin update based on Jung et. al (Here the Re-based lp deprecated to Chang)</summary>
        /// <remarks>(CE)Jung, D.-Y., Kim, K.-S., Ha, B.-N. & Lim, S.-Y. Study on Mechanism and Factors 
        ///	influencing the Louver Fin Performance IHTC-12 (2002).  In terms of Re_D.. --> to Beatson+Webb +
        ///	Wang louver fin geometry data in ten different heat exchangers.  h-based Reynolds Re_h.
        ///</remarks>
        public static void KimBullardLouverMCHTC(AirHTCDPInputs inputs, double[,] inputVAir, double[,] outputHTC)
        {
            if (inputs.FinType != 3 && inputs.FinType != 7)
                throw new ArgumentException("Invalid fin type for Air HTC correlation.");

            double d0, theta, Ff, lp, l, w, c, t, p, nLam, Pr, Re_Lp, c1, d, vAirMax, k;
            long i, j2;

            l = inputs.TubeHeight;
            w = inputs.TubeLength;
            double s = inputs.FinSpacing;
            double m = inputs.FinThickness;
            double e = inputs.TubeVerticalSpacing;
            double nRows = inputs.Rows;

            t = s + m;
            c1 = e - l;
            nLam = (long)(w / t);
            // hp and ps play the roles of the frontal and free-flow areas for the core velocity
            // ratio hp/ps.
            double hp = (((float)nRows - 1F) * e + l) * w;
            // c is the diagonal between the fin pitch and the tube gap.
            c = Math.Sqrt(t * t + c1 * c1);
            double qs = ((float)nRows - 1F) * c1 * w;
            // Fin blockage is removed from the gap area; nRows of 1 makes ps zero.
            double ps = qs - ((float)nRows - 1) * nLam * c * m;

            // A bit of magic to get into angles
            theta = inputs.LouverAngle * 180 / System.Math.PI;
            Ff = t;
            d0 = inputs.TubeWidth;
            lp = inputs.LouverLength;
            p = inputs.LouverPitch;
            e = inputs.TubeVerticalSpacing;
            d = m;
            // end magic

            // define constants to simplify code:
            k = inputs.AirConductivity;
            double rho = inputs.AirDensity;
            double cp = inputs.AirSpecificHeat;
            double nu = inputs.AirViscosity;
            // end constants

            Pr = nu*cp/k;
	
	        int iRows = inputVAir.GetLength(0) - 1;
            int j2Cols = inputVAir.GetLength(1) - 1;
          
            for (i = 1; i <= iRows; i++)
                for (j2 = 1; j2 <= j2Cols; j2++)
                {
                    double yU = inputVAir[i, j2];

                    vAirMax = hp * yU / ps;
                    // Despite its name, G holds the louver-pitch Reynolds number; the mass flux is
                    // rho*vAirMax below.
                    double G = vAirMax * p * rho / nu;
 
                    Re_Lp = G;

                    // Unlike the others, this power-law fit has no leading constant.
                    double j_scoc = System.Math.Pow(Re_Lp, -0.487) *
                        System.Math.Pow((double)theta / 90.0, 0.257) *
                        System.Math.Pow(Ff / p, -0.13) *
                        System.Math.Pow(c / p, -0.29) *
                        System.Math.Pow(d0 / p, -0.235) *
                        System.Math.Pow(lp / p, 0.68) *
                        System.Math.Pow(e / p, -0.279) *
                        System.Math.Pow(d / p, -0.05);

                    double j = j_scoc / Math.Pow(Pr, (2.0 / 3.0));

                    double hAir = j * (rho * vAirMax) * cp;   

                 
                    outputHTC[i, j2] = hAir;
                }
        }


    }  //  End class MCAHTCCorrelationsCode
}  //  End MELTEREN.IXSATOR.Correlations namespace
