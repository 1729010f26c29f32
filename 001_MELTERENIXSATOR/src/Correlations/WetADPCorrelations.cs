/*
 * Computes the wet air-side pressure drop across a finned-tube coil for wavy herringbone, plain
 * and louver fins. Each method first rejects inputs whose fin type does not match, then finds the
 * minimum free-flow area (inline or staggered), scales the average air velocity up to a peak
 * velocity through that area, and forms a Reynolds number. A fitted friction factor follows, and
 * the result is friction factor × surface area / minimum area × G²/(2ρ). The methods share no
 * state, so they can be called in any order.
 */
using System;
using System.Linq;


using MELTEREN.HX;

namespace MELTEREN.IXSATOR.Correlations
{
    /// <summary>
    /// Only static methods are used; the constructor is private, so no instance is ever made.
    /// </summary>
    public class WetADPCorrelations
    {
        #region Constructors

        /// <summary>
        /// Private default constructor.
        /// </summary>
        private WetADPCorrelations()
        {

        }

        #endregion Constructors

        #region Air DP Functions

        /// <summary>
        /// Wet Air Pressure Drop Based on a Herringbone Wavy Fin Correlation
        /// </summary>
        /// <param name="inputs">Structure containing necessary HTD parameters.</param>
        /// <param name="inputVAir">Wet Air Bulk Avg velocity between tubes</param>
        /// <returns>Air Side Pressure Drop.</returns>
        public static double WetLinHwangWangHerringboneWavyADP(AirHTCDPInputs inputs, double[,] inputVAir)

        {
            // A mismatched fin type stops the calculation, because the fitted constants below only
            // hold for wavy fins.
            if (inputs.FinType != (int)IXSATOR.FinType.Wavy)
            {
                throw new ArgumentException("Invalid inputs for Wet Air HTC correlation.");
            }

            double MinFFArea;
            double Rea,rhoair,Htc1,Vmax,G;
            double Aisubfr,Delta,louver,Lisub;
            int FPI,TubeConfig;
            double Afa= inputs.TubeHorizontalSpacing*inputs.Columns;
            double Columns = inputs.Columns;
            double TubeOD = inputs.TubeOD;
            double Tlength = inputs.TubeLength;
            double Nr=inputs.Rows;
            double TubeHorSpace=inputs.TubeHorizontalSpacing;
            double TubeVertSpace = inputs.TubeVerticalSpacing;
            TubeConfig = inputs.TubeConfiguration;
            double FinType = inputs.FinType;
            double NL=inputs.Segments;
            double FinThickness = inputs.FinThickness;
            double TotalTubes = inputs.TotalTubes;
            double FinS=inputs.FinSpacing;
            double ThickF=inputs.FinThickness;
            double Pisubf=FinS+ThickF;
            double ChkHf = inputs.FinHeight;
            double ATotal2 = inputs.FinArea;
            // Fin count per tube is truncated, not rounded: for example, a 1.0 m tube with a 1.8
            // mm fin pitch gives 555.55, which becomes 555 fins.
            FPI=(int)(Tlength/Pisubf);

            // This is the bare outer area of one tube; it is multiplied by the total tube count
            // further on.
            Aisubfr=Math.PI*TubeOD*Tlength;
            Lisub=ChkHf*Tlength;

            // Only a configuration of 0 is treated as inline; every other value takes the
            // staggered branch.
            if (TubeConfig == 0)
            {//inline tube bank configuration
                MinFFArea=Nr*Tlength*(TubeVertSpace-TubeOD)-Nr*FPI*ThickF*(TubeVertSpace-TubeOD);
                
                //the following is the staggered bank definition
            }
            else
            {
                double Arr=Nr*Tlength*(TubeVertSpace-TubeOD);
                double Brr=Arr-Nr*FPI*ThickF*(TubeVertSpace-TubeOD);
                // The staggered gap runs along the diagonal to the next row's tube and is counted
                // twice. With a 25 mm vertical pitch, 21.65 mm horizontal pitch and 10 mm OD, the
                // diagonal is 25 mm, giving 2 × 15 = 30 mm against the 15 mm straight gap.
                double Crr=2*Nr*Tlength*(Math.Sqrt(TubeVertSpace*TubeVertSpace/4+TubeHorSpace*TubeHorSpace)-TubeOD);
                double Drr=Crr-2*Nr*FPI*ThickF*(Math.Sqrt(TubeVertSpace*TubeVertSpace/4+TubeHorSpace*TubeHorSpace)-TubeOD);
                // The narrower of the straight and diagonal passages sets the minimum free-flow
                // area.
                MinFFArea=Math.Min(Brr,Drr);
            }
            double ATubesub=TotalTubes*Aisubfr;
            double Afr=ATotal2;
            double rhoair2=inputs.AirConductivity;
            double rhoair3=inputs.AirDensity;
            double Chk=inputs.AirSpecificHeat;
            double VFa=inputs.AirViscosity;

            // This length scale is 4 × free-flow area × Afa over the total tube-plus-fin area. It
            // feeds both the Reynolds number and the fin spacing ratio.
            rhoair=4*MinFFArea*Afa/(ATubesub+Afr);
            Delta=inputs.FinPatternDepth;
            louver=inputs.FinProjectedLength;
            double Ltheta=Delta/louver;
            // The waviness angle comes from pattern depth over projected length and is converted
            // to degrees before being raised to a power.
            double Lifr=Math.Atan(Ltheta)*180/Math.PI;

            double Vairav=inputs.AirAvgVelocity;
            // Frontal area times average velocity gives the volume flow; dividing by the minimum
            // area gives the peak velocity. For example, 0.5 m² at 2 m/s through 0.25 m² gives 4
            // m/s.
            Vmax=(Lisub*Vairav)/MinFFArea;
            Rea=rhoair3*Vmax*rhoair/VFa;
            G=rhoair3*Vmax;
            
            // The friction factor fit includes average relative humidity with a negative exponent,
            // so a humidity of zero drives it to infinity.
            Htc1 = 0.02403*Math.Pow(Rea,-0.41543)*Math.Pow(FinS/rhoair,-0.096529)*Math.Pow(Lifr,1.3385)*Math.Pow(inputs.AvgRelativeHumidity,-0.13035);
            // Pressure drop is the friction factor times total surface over minimum area, times
            // the dynamic pressure of the peak mass flux.
            double DP1=Htc1*(Afr+inputs.TubeArea)/MinFFArea*Math.Pow(G,2)/(2*rhoair3);
            return DP1;
        }

        /// <summary>
        /// Wet Air Pressure Drop Based on Wang et al Plain Fin Correlation
        /// </summary>
        /// <param name="inputs">Structure containing necessary heat transfer parameters.</param>
        /// <param name="inputVAir">Air bulk-averaged velocity into coil.</param>
        /// <returns>Air Side Pressure Drop(for plain fins).</returns>
        public static double WetWangLinLeePlainDP(AirHTCDPInputs inputs, double[,] inputVAir)

        {
            if (inputs.FinType != (int)IXSATOR.FinType.Plain)
            {
                throw new ArgumentException("Invalid inputs for Wet Air HTC correlation.");
            }
            double Rea,Pisubfr,MinFFArea,Vmax,Afa,h;
            double Ai,Afr;
            int FPI;
            double Pisubf;
            double Aa=inputs.TubeHorizontalSpacing*inputs.Columns;
            double Columns = inputs.Columns;
            double TubeOD = inputs.TubeOD;
            double Tlength = inputs.TubeLength;
            double Nr=inputs.Rows;
            double ChkAfa = inputs.Columns;
            double TubeVertSpace=inputs.TubeVerticalSpacing;
            double TubeHorSpace=inputs.TubeHorizontalSpacing;
            double TubeConfig = inputs.TubeConfiguration;
            double FinType = inputs.FinType;
            double NL=inputs.Segments;
            double thickfin = inputs.FinThickness;
            double TotalTubes = inputs.TotalTubes;
            double FinS = inputs.FinSpacing;
            double ThickF = inputs.FinThickness;
            Pisubf = FinS + ThickF;
            double HfinH = inputs.FinHeight;
            double AfinA=inputs.FinArea;
            double ATheta = inputs.FinPatternDepth;
            double Lfp=inputs.FinProjectedLength;
            FPI = (int)(Tlength / Pisubf);
            // The tube OD plus two fin thicknesses is used as the length in the Reynolds number
            // below.
            Pisubfr = TubeOD + 2 * thickfin;
            h = HfinH * Tlength;

            if (TubeConfig == 0)
            {//inline tube bank configuration
                MinFFArea=Nr*Tlength*(TubeVertSpace-TubeOD)-Nr*FPI*ThickF*(TubeVertSpace-TubeOD);
                Afa = TubeHorSpace;
                
                //the following is the staggered bank definition
            }
            else
            {
                double Arr=Nr*Tlength*(TubeVertSpace-TubeOD)-Nr*FPI*ThickF*(TubeVertSpace-TubeOD);
                double Brr=2*Nr*Tlength*(Math.Sqrt(TubeVertSpace*TubeVertSpace/4+TubeHorSpace*TubeHorSpace)-TubeOD)-2*Nr*FPI*ThickF*(Math.Sqrt(TubeVertSpace*TubeVertSpace/4+TubeHorSpace*TubeHorSpace)-TubeOD);
                MinFFArea=Math.Min(Arr,Brr);
                Afa=TubeHorSpace;
            }
            Ai=inputs.TubeArea;
            Afr=AfinA;

            double kair=inputs.AirConductivity;
            double rhoair=inputs.AirDensity;
            double cpair=inputs.AirSpecificHeat;
            double VFa=inputs.AirViscosity;
            double Aa1 = 4 * MinFFArea * Aa / (Ai + Afr);

            double Condensatetotal=inputs.Condensate;
            // Condensate is spread per unit tube length, so a zero tube length divides by zero
            // here.
            double Condensate=Condensatetotal/inputs.TubeLength;
            double Con=Condensate;
            double theta=2*Con;
            double phimod=0.001307;
            // This ratio enters logarithms in the exponents below, so zero condensate gives a log
            // of zero (negative infinity), and the result is not finite.
            double thetaRatio=theta/phimod;

            Vmax=inputs.AirAvgVelocity;
            // The frontal area is fin height times tube length; it scales the average velocity to
            // the peak velocity through the minimum free-flow area.
            Vmax = h * Vmax / MinFFArea;
            Rea=rhoair*Vmax;
            double GFA=Rea;
            // Rea holds the mass flux here, not a Reynolds number; the Reynolds number is built
            // from that mass flux and the collar diameter.
            double Rech=GFA*Pisubfr/VFa;

            // The four exponents DP1 to DP4 vary with wetness, spacing ratios and area ratio, so
            // the power-law friction factor is not a fixed-exponent fit.
            double DP1=-0.7339+7.187*Math.Pow(Pisubf/Afa,2.5)*Math.Log(9.0*thetaRatio);
            double DP2=-0.5417*Math.Log((Ai+Afr)/Ai)*Math.Pow(Pisubf/Pisubfr,0.9);
            double DP3=0.02722*Math.Log(6.0*thetaRatio)*Math.Pow(Afa/TubeVertSpace,3.2)*Math.Log(Rech);
            double DP4=0.2973*Math.Log((Ai+Afr)/Ai)*Math.Log(Aa1/Pisubfr);
            // The friction factor is the product of each dimensionless group raised to its
            // exponent from above.
            double mm=16.55*Math.Pow(Rech,DP1)*Math.Pow(10.0*thetaRatio,DP2)*Math.Pow((Ai+Afr)/Ai,DP3)*Math.Pow(Afa/TubeVertSpace,DP4)*Math.Pow(Pisubf/Pisubfr,-0.5827)*Math.Pow(Math.Exp(Aa1/Pisubfr),-1.117);
            double Area2=Ai+Afr;
            double DP5=mm*Area2/MinFFArea*Math.Pow(GFA,2.0)/(2*rhoair);

            return DP5;
        }

        /// <summary>
        /// Wet Air Pressure Drop Based on Wang et al Louver Fin Correlation
        /// </summary>
        /// <param name="inputs">Structure containing necessary heat transfer parameters.</param>
        /// <param name="inputVAir">Air bulk-averaged velocity into coil.</param>
        /// <returns>Air Side Pressure Drop(for louver fins).</returns>
        public static double WetWangLinLeeLouverDP(AirHTCDPInputs inputs, double[,] inputVAir)
        {
            if (inputs.FinType != (int)IXSATOR.FinType.Louver)
            {
                throw new ArgumentException("Invalid inputs for Wet Air DP correlation.");
            }
            double kair=inputs.AirConductivity,cpair= inputs.AirSpecificHeat, Pl= inputs.LouverPitch, h= inputs.LouverHeight;
            double Pfin=inputs.FinSpacing+inputs.FinThickness;
            int Nc = inputs.Columns;
            // This sum is the tube OD plus two fin thicknesses; it serves as the Reynolds length
            // and in every pitch ratio below.
            double Df=2*inputs.FinThickness+inputs.TubeOD;
            double Np = inputs.TubeHorizontalSpacing, Dc = inputs.TubeVerticalSpacing, Aa, Af;
            Aa=inputs.FinArea+inputs.TubeArea;
            double TubeLength=inputs.TubeLength;
            double Rows=inputs.Rows;
            double TubeOD=inputs.TubeOD;
            double TubeVertSpace=inputs.TubeVerticalSpacing;
            double TubeHorSpace=inputs.TubeHorizontalSpacing;
            double TubeConfig=inputs.TubeConfiguration;
            double thickfin=inputs.FinThickness;
            double rhoair=inputs.AirDensity,VFa=inputs.AirViscosity,Vair=inputs.AirAvgVelocity, MinFFArea;
            double GFA,Rea;
            int FPI=(int)(TubeLength/Pfin);
            if (TubeConfig == 0) {
                // The inline free-flow area is the straight gap between tubes, less the space the
                // fins take up.
                MinFFArea= Rows * TubeLength * (TubeVertSpace - TubeOD) - Rows * FPI * thickfin * (TubeVertSpace - TubeOD);
            } else {
            // For staggered bank  
                double Arr = Rows * TubeLength * (TubeVertSpace - TubeOD) - Rows * FPI * thickfin * (TubeVertSpace - TubeOD);
                double Brr = 2 * Rows * TubeLength * (Math.Sqrt(TubeVertSpace * TubeVertSpace / 4 + TubeHorSpace * TubeHorSpace) - TubeOD) - 2 * Rows * FPI * thickfin * (Math.Sqrt(TubeVertSpace * TubeVertSpace / 4 + TubeHorSpace * TubeHorSpace) - TubeOD);
                // In the staggered branch, the smaller of the straight and doubled diagonal
                // passages is used, as in the other two methods.
                MinFFArea = Math.Min(Arr, Brr);
            }
            Af=inputs.FinHeight*TubeLength;
            // The average velocity is overwritten with the peak velocity through the minimum area
            // before the mass flux is formed.
            Vair=Af*Vair/MinFFArea;
            GFA=rhoair*Vair;
            Rea=GFA*Df/VFa;
	        // Condensate is taken per unit tube length; it appears only in the DP4 exponent, as a
	        // logarithm, so zero condensate makes the result not finite.
	        double Condensate=inputs.Condensate/inputs.TubeLength;
	        double phimod=0.001307;
            double DP1=1.223-2.857*(Math.Pow((Pfin/Df),0.71))*(Math.Pow((Np/Dc),(-0.05)));
            double DP2=0.8079*Math.Log(Rea);
            double DP3=0.8932*Math.Log(Rea);
            double DP4=-0.999*Math.Log(2*Condensate/phimod);
            // The louver pitch ratio and the column count enter with fixed exponents; the other
            // groups use the Reynolds-dependent exponents above.
            double DP5=2.814*(Math.Pow(Rea, (DP1)))* (Math.Pow((Pfin/Df),(DP2)))* (Math.Pow((Np/Df),(DP3)))* (Math.Pow((Np/Dc+0.091),(DP4)))* (Math.Pow((Pl/Pfin),1.958))* (Math.Pow(Nc,-0.04674));
            // The result is scaled by total fin-plus-tube area over minimum free-flow area and by
            // G²/(2ρ).
            double DP6=DP5*Aa/MinFFArea*Math.Pow(GFA,2.0)/(2*rhoair);

            return DP6;
	    }
    }

    #endregion Air DP Functions
}
