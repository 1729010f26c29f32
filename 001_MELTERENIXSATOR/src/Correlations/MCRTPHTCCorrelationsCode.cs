using System;
using MELTEREN.Fluids;

namespace MELTEREN.IXSATOR.Correlations
{

  /// <summary>
  /// Two-phase (boiling and condensing) heat transfer coefficient correlations for microchannel
  /// ports. The attribute number ties each method to its MCRTPHTCCorrelations selector value.
  /// </summary>
  public class MCRTPHTCCorrelationsCode
  {
    public MCRTPHTCCorrelationsCode()
    {
    }

    // Jung and Radermacher correlation: combines a nucleate boiling term with a Dittus-Boelter convective term.
    [HXCorrelationEnum(typeof(MCRTPHTCCorrelations), 1)]
    public static double JungRadermacherMCTPHTC(RefrigerantHTCDPInputs inputs)
    {
      // variables

      double Dh;                        // Hydraulic diameter
      double M;                         // Mass flow rate
      double x;                         // Vapor quality
      double DP;                        // Contact angle [deg]

      double q;                         // Heat flux
      double h;                         // Mass flux
      double X;                         // Lockhart-Martinelli parameter
      double rho_v, rho_l;              // Saturated vapor and liquid densities
      double DeltaH_fg;                 // Latent heat of vaporization
      double  mu_l, mu_v;               // Uniform liquid and vapor viscosities
      double Cp_l;                      // Uniform liquid specific heat
      double k_l;                       // Uniform liquid thermal conductivity
      double T;                         // Temperature
      double Re_TP, Pr_TPl;              // Reynolds and Prandtl number for two-phase flow
      double h_nucleate, h_convective;  // Nucleate and convective heat transfer coefficients
      double AA;                        // Area of channel
      double sigma;                     // surface tension of refrigerant
      double Bo;                        // Boiling number
      double D_b;                       // Bubble departure diameter

      // The contact angle is fixed at 35 degrees, not read from the inputs, so D_b scales only
      // with sigma and the density difference.
      DP = 35;	// Contact angle set to 35 deg

      Dh= inputs.TubePortHydraulicDiameter;
      AA= inputs.TubePortCrossSectionArea;
      M = inputs.MassFlowRate;
      x = inputs.Quality;
      q = inputs.HeatFlux;
      rho_l = inputs.LiquidDensity;
      rho_v = inputs.VaporDensity;
      mu_l = inputs.LiquidViscosity;
      mu_v = inputs.VaporViscosity;
      DeltaH_fg = inputs.LatentHeat;
      Cp_l = inputs.LiquidSpecificHeat;
      k_l = inputs.LiquidConductivity;
      T=inputs.Temperature;
      sigma=inputs.SurfaceTension;

      // calculations

      X = (System.Math.Pow(((1.0 - x) / x), 0.9) *
        System.Math.Pow((rho_v / rho_l), 0.5) *
        System.Math.Pow((mu_l / mu_v), 0.1)); // LM parameter

      // Mass flux of the liquid fraction only, so Bo and Re_TP both use G(1 - x).
      h = System.Math.Abs(M * (1.0 - x)) / AA;     // mass flux for liquid phase
      Bo = q / (h * DeltaH_fg);
      Pr_TPl = mu_l * Cp_l / k_l;
      Re_TP = h * Dh / mu_l;

      h_convective = 0.023 * System.Math.Pow(Re_TP, 0.8) * System.Math.Pow(Pr_TPl, 0.4);
      h_convective *= k_l / Dh; // Dittus-Boelter correalation

      // hhS scales the nucleate term and hhE scales the convective term. Both depend on X, and hhS
      // also depends on Bo.
      double hhS = 4048.0 * System.Math.Pow(X, 1.22) * System.Math.Pow(Bo, 1.13); 
      double hhE = 2.37 * System.Math.Pow((0.29 + 1.0 / X), 0.85);

      // Nucleate pool boiling
      D_b = 0.0146 * DP * System.Math.Pow(2.0 * sigma / (9.81 * (rho_l - rho_v)), 0.5);

      //h_nucleate Stephan and Abdelsalam
      h_nucleate = 207 * k_l / D_b * System.Math.Pow((q * D_b / (k_l * T)), 0.745) *
        	System.Math.Pow((rho_v / rho_l), 0.581) * System.Math.Pow(Pr_TPl, 0.533);

      double TP_htc_B = hhS * h_nucleate + hhE * h_convective;  // Heat transfer coefficient @ bulk of the flow

      return TP_htc_B;
    }

    // Kandlikar and Balasubramanian evaporation correlation with liquid Froude number effect.
    [HXCorrelationEnum(typeof(MCRTPHTCCorrelations), 7)]
    public static double KandlikarBalasubramanianEvapMCRTPHTC(RefrigerantHTCDPInputs inputs)
    {
      int refrigerant = inputs.Refrigerant;
      double F_Fl;
      // F_Fl is a per-refrigerant fluid-surface factor. Refrigerants not listed fall back to 1,
      // and here R1234yf shares R134a's 1.3.
      switch ((Refrigerant)refrigerant) {

        case Refrigerant.R12:
          F_Fl = 1.63;
          break;
        case Refrigerant.R134a:
        case Refrigerant.R1234yf:
          F_Fl = 1.3;
          break;
        case Refrigerant.R22:
          F_Fl = 2.2;
          break;
        case Refrigerant.R123:
          F_Fl =1.3;
          break;
        case Refrigerant.R123Serra:
          F_Fl=1.24;
          break;
        case Refrigerant.R134aSerra:
          F_Fl=1.5;
          break;
        case Refrigerant.R290:
          F_Fl=1.1;
          break;
        case Refrigerant.R410A:
          F_Fl=1.8;
          break;
        case Refrigerant.CO2:
          F_Fl=3.3;
          break;
        default:
          F_Fl=1;
          break;
      };

      //        input variables
      double Dh;
      double M;
      double x;
      double A_c;

      //	refrigerant properties

      double rho_v;		//vapor density	    
      double rho_l;		//liquid density
      double mu_l;		//liquid viscosity
      double k_l;			// thermal conductivity of the refrigerant
      double DeltaH_fg;	// Latent Heat
      double Cp_l;        // specific heat

      double X, q, G, Bo, Prl, Rel;
      double U_l, Frl, F_Frl;
      double f_l, htc_l, htc_lam, htc_turb, htc_v;

      Dh= inputs.TubePortHydraulicDiameter;
      A_c=inputs.TubePortCrossSectionArea;
      M = inputs.MassFlowRate;

      // liquid-only Froude number
      U_l = M / (inputs.LiquidDensity * inputs.TubePortCrossSectionArea);
      Frl = U_l * U_l / (inputs.TubePortHydraulicDiameter * 9.81);
      // A low Froude number means stratified flow, which reduces the convective term. At Frl =
      // 0.02, F_Frl = 0.5^0.3 ≈ 0.81.
      if (Frl < 0.04)
        F_Frl = System.Math.Pow(25.0 * Frl, 0.3);
      else
        F_Frl = 1.0;

      x = inputs.Quality;
      q = inputs.HeatFlux;
      rho_v = inputs.VaporDensity;
      rho_l = inputs.LiquidDensity;
      DeltaH_fg = inputs.LatentHeat;
      mu_l = inputs.LiquidViscosity;
      Cp_l = inputs.LiquidSpecificHeat;
      k_l = inputs.LiquidConductivity;

      // mass flux
      G = System.Math.Abs(M) / A_c;
      //Boiling Number
      Bo = q/(G*DeltaH_fg);

      // liquid properties
      X=System.Math.Pow(rho_v/rho_l, 0.5)*System.Math.Pow((1-x)/x, 0.8);
      Prl = mu_l * Cp_l / k_l;
      Rel = G * Dh/mu_l;

      // laminar
      if(Rel < 1600)
        htc_l = k_l * 4.364 / Dh;
      // transition: interpolation between laminar and turbulent values
      else if(Rel < 3000)
      {
        htc_lam = k_l * 4.364 / Dh;
        // The turbulent end of the blend is evaluated at Re = 3000, which is why the numerator
        // uses 2000 = 3000 - 1000.
        f_l = System.Math.Pow(1.58*System.Math.Log(3000.0) - 3.28, -2);
        htc_turb = 2000.0*Prl*(f_l/2.0)*(k_l/Dh)/(1+12.7*(System.Math.Pow(Prl, 2.0/3.0)-1)*System.Math.Sqrt(f_l/2.0));
        // Linear blend over 1400 = 3000 - 1600. At Rel = 2300 the result is the midpoint of the
        // laminar and turbulent values.
        htc_l = htc_lam + (Rel - 1600.0) * (htc_turb - htc_lam) / 1400.0;
      }
      // turbulent
      else if(Rel >= 10000)
      {
        f_l = System.Math.Pow(1.58*System.Math.Log(Rel) - 3.28, -2);
        htc_l = Rel*Prl*(f_l/2.0)*(k_l/Dh)/(1+12.7*(System.Math.Pow(Prl, 2.0/3.0)-1)*System.Math.Sqrt(f_l/2.0));
      }
      else
      {
        f_l = System.Math.Pow(1.58*System.Math.Log(Rel) - 3.28, -2);
        htc_l = (Rel-1000.0)*Prl*(f_l/2.0)*(k_l/Dh)/(1+12.7*(System.Math.Pow(Prl, 2.0/3.0)-1)*System.Math.Sqrt(f_l/2.0));
      }

      // Below Rel 100 only the convective-dominant branch is used; above it, the larger of the two
      // branches.
      if (Rel < 100)
        htc_v = 0.6683 * System.Math.Pow(X,-0.2) * System.Math.Pow((1.0 - x),0.8) * F_Frl * htc_l + 1058.0 * System.Math.Pow(Bo,0.7) * System.Math.Pow((1.0 - x),0.8) * F_Fl * htc_l;
      else
      {
        double htc_lo = 0.6683 * System.Math.Pow(X,-0.2) * System.Math.Pow((1.0 - x),0.8) * F_Frl * htc_l + 1058.0 * System.Math.Pow(Bo,0.7) * System.Math.Pow((1.0 - x),0.8) * F_Fl * htc_l;
        double htc_ho = 1.136 * System.Math.Pow(X,-0.9) * System.Math.Pow((1.0 - x),0.8) * F_Frl * htc_l + 667.2 * System.Math.Pow(Bo,0.7) * System.Math.Pow((1.0 - x),0.8) * F_Fl * htc_l;
        htc_v = System.Math.Max(htc_ho, htc_lo);
      }

      return htc_v;
    }

    // Shah condensation correlation for Microchannels. 
    [HXCorrelationEnum(typeof(MCRTPHTCCorrelations), 5)]
    public static double ShahCondMCRTPHTC(RefrigerantHTCDPInputs inputs)
    {

      // Properties

      double x,			// vapor quality
      P, Pcrit,	 // system pressure
      rho_v,		 // saturated vapor density
      rho_l, 		// saturated liquid density
      mu_l, 		// saturated liquid viscosity
      mu_v,		// saturated vapor viscosity
      Cp_l;		// saturated liquid specific heat

      double k_l;  // thermal conductivity of liquid
      double D;    // hydraulic diameter of the tube
      double A;    // area of the tube
      double Re;   // Reynolds number
      double Pr;   // Prandtl number
      double G;    // mass flux
      double M;    // mass flow rate
      double hh;	 // condensation coefficient

      // input variables

      D = inputs.TubePortHydraulicDiameter;
      M = inputs.MassFlowRate;
      x = inputs.Quality;
      rho_v = inputs.VaporDensity;
      rho_l = inputs.LiquidDensity;
      mu_l = inputs.LiquidViscosity;
      mu_v = inputs.VaporViscosity;
      Cp_l = inputs.LiquidSpecificHeat;
      k_l = inputs.LiquidConductivity;
      P = inputs.Pressure;
      Pcrit=inputs.PressureCritical;
      A = inputs.TubePortCrossSectionArea;

      // calculations
      G = System.Math.Abs(M)/ A; 	// mass flux
      // Shah multiplier on the all-liquid coefficient. It equals 1 at x = 0, and the
      // reduced-pressure term raises it as P / Pcrit falls.
      hh = System.Math.Pow((1.0-x),0.8) + 3.8*System.Math.Pow(x, 0.76)*System.Math.Pow((1.0-x),0.04)/System.Math.Pow((P/Pcrit), 0.38);
      Pr = mu_l * Cp_l/ k_l;
      // Re uses the total mass flux, not G(1 - x), because the multiplier above already accounts
      // for quality.
      Re = G * D / mu_l;
      double hhhh = 0.023*k_l/D * System.Math.Pow(Re, 0.8) * System.Math.Pow(Pr, 0.4);
      double tp_htc = hh * hhhh;
      return tp_htc;
    }

    // Gungor and Winterton Boiling correlation modified to create some form of convective effects on single phase correlation.
    [HXCorrelationEnum(typeof(MCRTPHTCCorrelations), 3)]
    public static double GungerWintertonMCTPHTC(RefrigerantHTCDPInputs inputs)
    {  
      //        input variables
      double Dh;
      double M;
      double x;

      //	refrigerant properties

      double rho_v;		//vapor density	    
      double rho_l;		//liquid density
      double mu_l;		//liquid viscosity
      double mu_v;		//vapor viscosity
      double k_l;			// thermal conductivity of the refrigerant
      double sigma;		// surface tension
      double heatflux;	// heat flux
      double DeltaH_fg;	// Latent Heat
      double A;           // Area
      double Cp_l;        // specific heat
      double T;	    	// Temperature	
      double R;		// molar mass
      double Pred;		// reduced pressure

      Dh= inputs.TubePortHydraulicDiameter;
      M = inputs.MassFlowRate;
      x = inputs.Quality;
      heatflux = inputs.HeatFlux;
      rho_v = inputs.VaporDensity;
      rho_l = inputs.LiquidDensity;
      mu_l = inputs.LiquidViscosity;
      mu_v = inputs.VaporViscosity;
      DeltaH_fg = inputs.LatentHeat;
      Cp_l = inputs.LiquidSpecificHeat;
      k_l = inputs.LiquidConductivity;
      T=inputs.Temperature;
      sigma=inputs.SurfaceTension;

      R=inputs.Molar;
      Pred=inputs.Pressure/inputs.PressureCritical;
      A=inputs.TubePortCrossSectionArea;

      double X =  System.Math.Pow((1.0-x)/x, 0.9)*System.Math.Pow((rho_v/rho_l), 0.5)*System.Math.Pow((mu_l/mu_v),0.1);
      double h;      // mass flux
      double Bo;		//Boiling Numbe

      h = System.Math.Abs(M)/A;
      Bo = heatflux/(h * DeltaH_fg);

      double hh;


      double Re_tp;
      double Prl;
      double htc_l;
      double htc_conv;

      double ffr;

      // single phase heat transfer coefficient
      Prl= mu_l*Cp_l/k_l;
      // Liquid-fraction Reynolds number, matching the liquid-only single-phase coefficient.
      Re_tp = System.Math.Abs(M*(1.0-x))/A*Dh/mu_l;
      htc_l=0.023*System.Math.Pow((Re_tp), 0.8)*System.Math.Pow((Prl), 0.4);
      htc_conv=k_l*htc_l/Dh;

      // The enhancement grows with boiling number and with 1 / X, i.e. with quality.
      hh = (1 + 24000.0 * System.Math.Pow(Bo, 1.16) + 1.37 * System.Math.Pow((1.0/X),0.86));

      // Suppression factor: it falls toward 0 as the enhancement and Re grow, which damps the
      // nucleate term.
      double hh2 = 1/(1+1.15 * System.Math.Pow(10, -6) * hh*hh*System.Math.Pow((Re_tp), 1.17));

      // Froude number from mass flux, G^2 / (rho_l^2 g Dh).
      double Frl=h*h/(rho_l*rho_l*9.81*Dh);

      // Stratified-flow corrections are applied only when Frl < 0.05, scaling the enhancement by
      // Frl^(0.1 - 2Frl) and the suppression by sqrt(Frl).
      if (Frl < 0.05){
        ffr=System.Math.Pow(Frl,(0.1-2*Frl));
        double sq_Frl=System.Math.Sqrt(Frl);
        hh = hh * ffr;
        hh2 = hh2 * sq_Frl;
      }

      // Cooper pool-boiling form. It needs 0 < Pred < 1, since -log10(Pred) must be positive, and
      // it takes the molar mass in R.
      double hh_nb = 55*System.Math.Pow(Pred, 0.12)*System.Math.Pow(R, -0.5)*System.Math.Pow(heatflux, 0.67)*System.Math.Pow(-System.Math.Log10(Pred), -0.55);

      double htc_v = hh * htc_conv + hh2 * hh_nb;

      return htc_v;
    }

    // Dobson and Chato correlation modified to create some form of convective effects on single phase correlation.
    [HXCorrelationEnum(typeof(MCRTPHTCCorrelations), 4)]
    public static double DobsonMCTPHTC(RefrigerantHTCDPInputs inputs)
    {  
      //        input variables
      double Dh;
      double M;
      double x;

      //	refrigerant properties

      double rho_v;		//vapor density	    
      double rho_l;		//liquid density
      double mu_l;		//liquid viscosity
      double mu_v;		//vapor viscosity
      double k_l;			// thermal conductivity of the refrigerant
      double DeltaH_fg;	// Latent Heat
      double A;           // Area
      double Cp_l;        // specific heat

      Dh= inputs.TubePortHydraulicDiameter;
      M = inputs.MassFlowRate;
      x = inputs.Quality;
      rho_v = inputs.VaporDensity;
      rho_l = inputs.LiquidDensity;
      mu_l = inputs.LiquidViscosity;
      mu_v = inputs.VaporViscosity;
      DeltaH_fg = inputs.LatentHeat;
      Cp_l = inputs.LiquidSpecificHeat;
      k_l = inputs.LiquidConductivity;
      A= inputs.TubePortCrossSectionArea;

      double htc,htc_conv, Re, Pr;
      double Um, X;
      Um=System.Math.Abs(M)/A;
      X= System.Math.Pow((1.0-x)/x, 0.9)*System.Math.Pow((rho_v/rho_l), 0.5)*System.Math.Pow((mu_l/mu_v),0.1);
      Pr=mu_l*Cp_l/k_l;
      // Liquid-only Reynolds number G(1 - x)Dh / mu_l. x = 1 makes it zero and so zeroes the
      // coefficient.
      Re = Um*Dh*(1-x)/mu_l;

      htc_conv=0.023 * System.Math.Pow(Re, 0.8) * System.Math.Pow(Pr, 0.4) * (1+(2.22/System.Math.Pow(X, 0.89)));
      htc=k_l*htc_conv/Dh;

      return htc;
    }

    // Travis et al. correlation modified to create some form of convective effects on single phase correlation.
    [HXCorrelationEnum(typeof(MCRTPHTCCorrelations), 6)]
    public static double TravissMCTPHTC(RefrigerantHTCDPInputs inputs)
    {
      //        input variables
      double Dh;
      double M;
      double x;

      //	refrigerant properties

      double rho_v;		//vapor density	    
      double rho_l;		//liquid density
      double mu_l;		//liquid viscosity
      double mu_v;		//vapor viscosity
      double k_l;     // thermal conductivity of the refrigerant
      double Cp_l;        // specific heat
      double A ;          // Area
      double Pr,Re,X, Um;
      double y_dimless, u_twoP, Htp;

      Dh= inputs.TubePortHydraulicDiameter;
      M = inputs.MassFlowRate;
      x = inputs.Quality;
      rho_v = inputs.VaporDensity;
      rho_l = inputs.LiquidDensity;
      mu_l = inputs.LiquidViscosity;
      mu_v = inputs.VaporViscosity;
      Cp_l = inputs.LiquidSpecificHeat;
      k_l = inputs.LiquidConductivity;
      A=inputs.TubePortCrossSectionArea;

      Um=System.Math.Abs(M)/A;
      X= System.Math.Pow(((1.0-x)/x), 0.9)*System.Math.Pow((rho_v/rho_l), 0.5)*System.Math.Pow((mu_l/mu_v),0.1);
      Pr=mu_l*Cp_l/k_l;
      Re = Um*Dh*(1-x)/mu_l;

      // Three bands of the liquid film thickness term, split by Re at 50 and 1125.
      if (Re>1125)
        y_dimless = 5 * Pr + 5 * System.Math.Log( 1 + 5 * Pr ) + 2.5 * System.Math.Log( .0031 * System.Math.Pow( Re, .812 ) );
      else if (Re>50)
        y_dimless = 5 * Pr + 5 * System.Math.Log( 1 + Pr * ( .0964 * System.Math.Pow( Re, .585 ) - 1.0 ) );
      else
        y_dimless = 0.707 * Pr * System.Math.Pow( Re,.5 );

      // Travis two-phase multiplier; both terms rise as X falls, i.e. as quality rises.
      u_twoP = 0.15 * Pr * System.Math.Pow(Re, 0.9) / y_dimless * ( 1 / X + 2.85 / System.Math.Pow(X, 0.476) );
      Htp =k_l * u_twoP/ Dh;

      return Htp;
    }
    // Shah's correlation (1979) modified by Chiaramonte and Bullard (1987) to create some form of convective effects on single phase correlation.
    [HXCorrelationEnum(typeof(MCRTPHTCCorrelations), 2)]
    public static double ShahEvapMCRTPHTC(RefrigerantHTCDPInputs inputs)
    {
      // Variables
      double q;		// heat flux

      double rho_v;		//vapor density	    
      double rho_l;		//liquid density
      double mu_l;		//liquid viscosity
      double k_l;			// thermal conductivity of the refrigerant
      double DeltaH_fg;	// Latent Heat
      double A;           // Area
      double Cp_l;        // specific heat
      double T;	    	// Temperature	

      double M;		// mass flow rate
      double Dh;		// hydraulic diameter
      double Re_TPl;		// Two-phase Reynolds numer
      double X;		// Lockhart-Martinelli parameter
      double F;

      double Bo;		//Boiling Numbe
      double Pr_TPl;		// Two-phase Prandlt number
      double hh;		//Heat transfer coefficient

      double Cnb, FrflLObo, FrflHIGHBo;
      double C_cf;

      double E;

      // Getting the unified variables
      Dh = inputs.TubePortHydraulicDiameter;
      M = inputs.MassFlowRate;
      double x = inputs.Quality;
      q = inputs.HeatFlux;
      rho_v = inputs.VaporDensity;
      rho_l = inputs.LiquidDensity;
      DeltaH_fg = inputs.LatentHeat;
      mu_l = inputs.LiquidViscosity;
      Cp_l = inputs.LiquidSpecificHeat;
      k_l = inputs.LiquidConductivity;
      T = inputs.Temperature;
      A = inputs.TubePortCrossSectionArea;
      
      double mass_flux = System.Math.Abs(M)/A; 	// mass flux
      Bo = q / (mass_flux*DeltaH_fg);
      // This convection number uses exponents 0.5 and 0.8, unlike the 0.9 / 0.5 / 0.1 Martinelli
      // form used elsewhere.
      X=System.Math.Pow((rho_v/rho_l), 0.5)*System.Math.Pow((1-x)/x, 0.8);
      double Frl=mass_flux*mass_flux / (rho_l*rho_l*9.81*Dh);

      // Below Frl 0.04 the convection number is corrected for stratification, e.g. Frl = 0.01
      // gives E ≈ 1.51 X.
      if (Frl >= 0.04)
        E = X;
      else
        E = 0.38 * System.Math.Pow(Frl, -0.3) * X;

      // C_cf is 14.7 at higher boiling numbers (Bo >= 1.1e-3) and 15.4 below.
      if (Bo >= 11.0e-4)
        C_cf = 14.7;
      else
        C_cf = 15.4;

      FrflHIGHBo=1.8 * System.Math.Pow(E,-0.8);

      // For E > 1 the nucleate-boiling form applies; otherwise the result is the larger of the
      // convective and nucleate values.
      if (E > 1.0){

        if (Bo > 0.3e-4)
          FrflLObo= 230.0 * System.Math.Pow(Bo, 0.5);
        else
          FrflLObo = 1.0 + 46.0 * System.Math.Pow(Bo, 0.5);

        if (FrflHIGHBo > FrflLObo)
          F=FrflHIGHBo;
        else
          F=FrflLObo;
      }
      else
      {
        if (E > 0.1)
          Cnb = C_cf * System.Math.Pow(Bo, 0.5) * System.Math.Exp(2.74 * System.Math.Pow(E,-0.1));
        else
          Cnb=C_cf * System.Math.Pow(Bo, 0.5) * System.Math.Exp(2.47 * System.Math.Pow(E,-0.15));

        if (Cnb > FrflHIGHBo)
          F=Cnb;
        else
          F=FrflHIGHBo;
      }

      Pr_TPl=mu_l*Cp_l/k_l;
      // Liquid-fraction Reynolds number, so F multiplies the coefficient of the liquid flowing
      // alone.
      Re_TPl=mass_flux*(1.0-x)*Dh/mu_l;
      double h_LO = 0.023 * System.Math.Pow(Re_TPl,0.8) * System.Math.Pow(Pr_TPl, 0.4);

      double tp_htc = k_l*h_LO/Dh;

      hh=F*tp_htc;

      return hh;
    }

    // Kandlikar's evaporation correlation modified to create some form of convective effects on single phase correlation.
    [HXCorrelationEnum(typeof(MCRTPHTCCorrelations), 0)]
    public static double KandlikarMCTPHTC(RefrigerantHTCDPInputs inputs)
    {
      int refrigerant = inputs.Refrigerant;
      double F_Fl;
      switch ((Refrigerant)refrigerant) {

        case Refrigerant.R12:
          F_Fl = 1.63;
          break;
        case Refrigerant.R134a:
          F_Fl = 1.3;
          break;
        case Refrigerant.R22:
          F_Fl = 2.2;
          break;
        case Refrigerant.R123:
          F_Fl =1.3;
          break;
        case Refrigerant.R123Serra:
          F_Fl=1.24;
          break;
        case Refrigerant.R134aSerra:
          F_Fl=1.5;
          break;
        case Refrigerant.R290:
          F_Fl=1.1;
          break;
        case Refrigerant.R410A:
          F_Fl=1.8;
          break;
        case Refrigerant.CO2:
          F_Fl=3.3;
          break;
        default:
          F_Fl=1;
          break;
      };

      //        input variables
      double Dh;
      double M;
      double x;

      //	refrigerant properties

      double rho_v;		//vapor density	    
      double rho_l;		//liquid density
      double mu_l;		//liquid viscosity
      double mu_v;		//vapor viscosity
      double k_l;			// thermal conductivity of the refrigerant
      double DeltaH_fg;	// Latent Heat
      double Cp_l;        // specific heat

      Dh= inputs.TubePortHydraulicDiameter;
      double A_c=inputs.TubePortCrossSectionArea;
      M = inputs.MassFlowRate;
      x = inputs.Quality;
      rho_v = inputs.VaporDensity;
      rho_l = inputs.LiquidDensity;
      mu_l = inputs.LiquidViscosity;
      mu_v = inputs.VaporViscosity;
      DeltaH_fg = inputs.LatentHeat;
      Cp_l = inputs.LiquidSpecificHeat;
      k_l = inputs.LiquidConductivity;

      double  X, q,  G;
      double htc_l;

      // Calculations

      // mass flux
      G = System.Math.Abs(M) / A_c;
      //Boiling Number
      q = inputs.HeatFlux;
      double Bo = q/(G*DeltaH_fg); 

      // liquid properties
      X=System.Math.Pow(rho_v/rho_l, 0.5)*System.Math.Pow((1-x)/x, 0.8);
      double Prl = mu_l * Cp_l / k_l;
      double Rel = G * Dh/mu_l;
      // defining whether liquid is turbulent or laminar to calculate f_l
      double f_l;
      // laminar
      if(Rel < 3000)
        htc_l = CorrelationUtilities.GetLaminarNuForMicrochannelPort((HXMicrochannelPortType)inputs.MicrochannelPortType,
          inputs.PortWidth, inputs.PortHeight, inputs.PortWidth, inputs.TubePortHydraulicDiameter, inputs.TubePortCrossSectionArea) * k_l/Dh;
      else if(Rel<10000)
      {
        f_l = 0.00128 + 0.1143 * System.Math.Pow(Rel,-0.311);
        htc_l=(Rel-1000.0)*Prl*(f_l/2.0)*(k_l/Dh)/(1+(12.7*(System.Math.Pow(Prl,2.0/3.0)-1)*System.Math.Sqrt(f_l/2.0)));
      }
      // turbulent
      else
      {
        f_l = 0.00128 + 0.1143 * System.Math.Pow(Rel,-0.311);
        htc_l=Rel*Prl*(f_l/2.0)*(k_l/Dh)/(1+(12.7*(System.Math.Pow(Prl,2.0/3.0)-1)*System.Math.Sqrt(f_l/2.0)));
      }

      // Unlike the Froude-corrected variant, F_Frl is left out here, so the convective term is
      // never reduced for stratification.
      double htc_lo = 0.6683 * System.Math.Pow(X,-0.2) * System.Math.Pow((1.0 - x),0.8) * htc_l + 1058.0 * System.Math.Pow(Bo,0.7) * System.Math.Pow((1.0 - x),0.8) * F_Fl * htc_l;
      double htc_ho = 1.136 * System.Math.Pow(X,-0.9) * System.Math.Pow((1.0 - x),0.8) * htc_l + 667.2 * System.Math.Pow(Bo,0.7) * System.Math.Pow((1.0 - x),0.8) * F_Fl * htc_l;

      double htc_v = System.Math.Max(htc_ho, htc_lo);

      return htc_v;
    }

    //Chengs Flow pattern based boiling correlation
    [HXCorrelationEnum(typeof(MCRTPHTCCorrelations), 8)]
    public static double ChengThomeTPCO2EvapFlowPatternMap2008(RefrigerantHTCDPInputs inputs)
    {
      // A new instance is made per call, so no state carries over between calls.
      ChengThomeTPCO2FlowPatternMap2008 object1 = new ChengThomeTPCO2FlowPatternMap2008();
      return object1.GetRTPHTC(inputs);
    }

    // Yun et al. correlation
    [HXCorrelationEnum(typeof(MCRTPHTCCorrelations), 9)]
    public static double YunEtAl_R410AHTC(RefrigerantHTCDPInputs inputs)
    {
      double heatFlux = inputs.HeatFlux;
      double h_fg = inputs.LatentHeat;
      // MassFlowRate is passed through Math.Abs, so a reverse flow gives the same G and Bo as the
      // forward flow.
      double G = System.Math.Abs(inputs.MassFlowRate) / inputs.TubePortCrossSectionArea;
      double Bo = heatFlux / (G * h_fg);
      double x = inputs.Quality;
      double mu_l = inputs.LiquidViscosity;
      double Rel = G * (1 - x) * inputs.TubePortHydraulicDiameter / mu_l;
      double rho_l = inputs.LiquidDensity;
      double sigma = inputs.SurfaceTension;
      double D = inputs.TubePortHydraulicDiameter;
      double We_l = (G * G * D) / (rho_l * sigma);
      // Empirical fit; the coefficient scales h directly, and raising Rel lowers h.
      double h_tp = 136876 * System.Math.Pow((Bo * We_l), 0.1993) * System.Math.Pow(Rel, -0.1626);
      return h_tp;
    }
  }
}
