using System;

namespace MELTEREN.IXSATOR.Correlations
{

  /// <summary>
  /// Static heat transfer coefficient correlations for single-phase refrigerant in microchannel
  /// ports; each method returns h in W/m^2K as k * Nu / Dh.
  /// </summary>
  public class MCRLHTCCorrelationsCode
  {
    public MCRLHTCCorrelationsCode()
    {
    }

    ///The Dittus-Boelter correlation.
    public static double DittusBoelterMCRLHTC(RefrigerantHTCDPInputs inputs)	 //Dittus and Boelter (1930)
    {

      //         ID: Inputs:
      //		  Cp: Specific Heat [J/Kg]
      //		  k: Thermal Conductivity [W/m.K]
      //		  mu: viscosity [Kg/m.s] 

      //         OD: Outputs:
      //         alpha: Heat Transfer Coefficient  [W/m^2k]
      //           Nu: Nusselt Number      
      //           Re: Reynolds Number 
      //           Pr: Prandtl Number

      Double Cp, k, mu, M, Pr, Re, Nu;
      // This variant uses the port hydraulic diameter for both Re and h = k * Nu / Dh, as does the
      // laminar branch when it calls the port-shape helper.
      double Dh = inputs.TubePortHydraulicDiameter;

      Cp = inputs.SpecificHeat;
      k = inputs.ThermalConductivity;
      mu = inputs.Viscosity;
      M = inputs.MassFlowRate;

      Pr = mu * Cp / k;
      // Math.Abs makes reversed flow give the same coefficient as forward flow. Re = (|M| / A) *
      // Dh / mu, e.g. 0.002 / 1e-6 * 0.001 / 2e-4 = 10000.
      Re = Math.Abs(M) / inputs.TubePortCrossSectionArea * Dh / mu;

      // Below Re 2300 the power law does not apply, so Nu comes from the port-shape laminar value
      // instead.
      if (Re < 2300)
        Nu = CorrelationUtilities.GetLaminarNuForMicrochannelPort((HXMicrochannelPortType)inputs.MicrochannelPortType,
          inputs.PortWidth, inputs.PortHeight, inputs.PortWidth, inputs.TubePortHydraulicDiameter, inputs.TubePortCrossSectionArea);
      else
      Nu = 0.023 * Math.Pow(Re, 0.8) * Math.Pow(Pr, 0.4);

      double alpha = k * Nu / Dh;
      return alpha;
    }

    /// <summary>
    /// Always applies the turbulent power law, with no laminar branch, so low-Re inputs still get
    /// the 0.023 Re^0.8 Pr^0.4 value.
    /// </summary>
    public static double DittusBoelterTurbulentMCRLHTC(RefrigerantHTCDPInputs inputs)	 //Dittus and Boelter (1930)
    {

      //         ID: Inputs:
      //		  Cp: Specific Heat [J/Kg]
      //		  k: Thermal Conductivity [W/m.K]
      //		  mu: viscosity [Kg/m.s] 

      //         OD: Outputs:
      //         alpha: Heat Transfer Coefficient  [W/m^2k]
      //           Nu: Nusselt Number      
      //           Re: Reynolds Number 
      //           Pr: Prandtl Number

      Double Cp, k, mu, M, Pr, Re, Nu;
      double Dh = inputs.TubeID;

      Cp = inputs.SpecificHeat;
      k = inputs.ThermalConductivity;
      mu = inputs.Viscosity;
      M = inputs.MassFlowRate;

      Pr = mu * Cp / k;
      
      // Calculate the appropriate Dh
      Dh = inputs.TubePortHydraulicDiameter;
      // Dh here is the port hydraulic diameter set just above, so Re and h both use the port size
      // rather than TubeID.
      Re = Math.Abs(M) / inputs.TubePortCrossSectionArea * Dh / mu;

        Nu = 0.023 * Math.Pow(Re, 0.8) * Math.Pow(Pr, 0.4);

      double alpha = k * Nu / Dh;
      return alpha;
    }

    ///The PengPetersonMCRLHTC correlation.
    public static double PengPetersonMCRLHTCLaminar(RefrigerantHTCDPInputs refrigerantInputs)
    {
      double Nu, dhyd, mu, Cp, k, A_c, G, Pr, Re;
      double height, width;
      double w_t;

      dhyd = refrigerantInputs.TubePortHydraulicDiameter;	//channel axis dimension
      height = refrigerantInputs.PortHeight;	//small perpendicular channel plane dimension
      // When PortWidth is zero, the hydraulic diameter stands in for the width in the pitch w_t,
      // so that dhyd / w_t stays finite.
      if (refrigerantInputs.PortWidth != 0)
        w_t = refrigerantInputs.PortWebThickness + refrigerantInputs.PortWidth;
      else
        w_t = refrigerantInputs.PortWebThickness + refrigerantInputs.TubePortHydraulicDiameter;
      width = refrigerantInputs.PortWidth;	//big perpendicular channel plane dimension
      mu = refrigerantInputs.Viscosity;
      k = refrigerantInputs.ThermalConductivity;
      Cp = refrigerantInputs.SpecificHeat;
      A_c = refrigerantInputs.TubePortCrossSectionArea;
      G = refrigerantInputs.MassFlowRate;

      Pr = mu * Cp / k;
      // As in the other methods, G is passed through Math.Abs, so a negative flow rate gives the
      // same Re as forward flow and Math.Pow never sees a negative base.
      Re = Math.Abs(G) / A_c * dhyd / mu;
      // height / width is raised to a negative power, so a zero PortWidth gives a zero ratio and
      // an infinite Nu.
      Nu = 0.1165 * Math.Pow(dhyd / w_t, 0.81) * Math.Pow(height / width, -0.79) * Math.Pow(Re, 0.62) * Math.Pow(Pr, 1.0 / 3.0);

      double h = k * Nu / dhyd;
      return h;



    }
    public static double PengPetersonMCRLHTCTurbulent(RefrigerantHTCDPInputs refrigerantInputs)
    {
      double Nu, dhyd, mu, Cp, k, A_c, G, Pr, Re;
      double height, width;
      double w_t;
      double t1, t2, psi;

      dhyd = refrigerantInputs.TubePortHydraulicDiameter;	//channel axis dimension
      height = refrigerantInputs.PortHeight;	//small perpendicular channel plane dimension
      if (refrigerantInputs.PortWidth != 0)
        w_t = refrigerantInputs.PortWebThickness + refrigerantInputs.PortWidth;
      else
        w_t = refrigerantInputs.PortWebThickness + refrigerantInputs.TubePortHydraulicDiameter;
      width = refrigerantInputs.PortWidth;	//big perpendicular channel plane dimension
      mu = refrigerantInputs.Viscosity;
      k = refrigerantInputs.ThermalConductivity;
      Cp = refrigerantInputs.SpecificHeat;
      A_c = refrigerantInputs.TubePortCrossSectionArea;
      G = refrigerantInputs.MassFlowRate;

      Pr = mu * Cp / k;
      Re = Math.Abs(G) / A_c * dhyd / mu;
      t1 = Math.Min(height, width);
      t2 = Math.Max(height, width);

      // psi is the short side over the long side, so it lies in (0, 1] whatever order height and
      // width come in. The factor 1 - 2.421(psi - 0.5)^2 is largest at psi = 0.5.
      psi = t1 / t2;
      Nu = 0.072 * Math.Pow(dhyd / w_t, 1.15) * (1 - 2.421 * Math.Pow((psi - 0.5), 2)) * Math.Pow(Re, 0.8) * Math.Pow(Pr, 1.0 / 3.0);

      double h = k * Nu / dhyd;
      return h;

    }

    ///The Gnielinski correlation.
    public static double GnielinskiMCRLHTC(RefrigerantHTCDPInputs inputs)	// correlation based on Gnielinski (1976)
    {

      //         ID: Inputs:
      //		  Cp: Specific Heat [J/Kg]
      //		  k: Thermal Conductivity [W/m.K]
      //		  mu: viscosity [Kg/m.s] 

      //         OD: Outputs:
      //         alpha: Heat Transfer Coefficient  [W/m^2k]
      //           Nu: Nusselt Number      
      //           Re: Reynolds Number 
      //           Pr: Prandtl Number

      Double Cp, k, mu, M, Pr, Re, Nu;
      double Dh = inputs.TubePortHydraulicDiameter;

      Cp = inputs.SpecificHeat;
      k = inputs.ThermalConductivity;
      mu = inputs.Viscosity;
      M = inputs.MassFlowRate;

      Double A_c = inputs.TubePortCrossSectionArea;
      

      Pr = mu * Cp / k;
      Re = Math.Abs(M) / inputs.TubePortCrossSectionArea * Dh / mu;

      if (Re < 2300)
        Nu = CorrelationUtilities.GetLaminarNuForMicrochannelPort((HXMicrochannelPortType)inputs.MicrochannelPortType,
          inputs.PortWidth, inputs.PortHeight, inputs.PortWidth, inputs.TubePortHydraulicDiameter, inputs.TubePortCrossSectionArea);
      else
      {

        // Friction factor from 1.58 ln(Re) - 3.28; at Re = 10000 this is about 0.0079. The (Re -
        // 1000) term needs Re above 1000, which the laminar branch guarantees.
        double ff = Math.Pow(1.58 * Math.Log(Re) - 3.28, -2);
        Nu = 0.5 * ff * (Re - 1000) * Pr / (1 + 12.7 * Math.Sqrt(0.5 * ff) * (Math.Pow(Pr, 2.0 / 3.0) - 1));
      }

      double alpha = k * Nu / Dh;
      return alpha;
    }

    // correlation based on Petukhov and Popov (1963)
    ///The PetukhovPopovMCSinglePhaseHTC correlation.
    public static double PetukhovPopovMCSinglePhaseHTC(RefrigerantHTCDPInputs inputs)	
    {

      //         ID: Inputs:
      //		  Cp: Specific Heat [J/Kg]
      //		  k: Thermal Conductivity [W/m.K]
      //		  mu: viscosity [Kg/m.s] 

      //         OD: Outputs:
      //         alpha: Heat Transfer Coefficient  [W/m^2k]
      //           Nu: Nusselt Number      
      //           Re: Reynolds Number 
      //           Pr: Prandtl Number

      Double Cp, k, mu, M, Pr, Re, Nu, X, ff;
      double Dh = inputs.TubePortHydraulicDiameter;

      Cp = inputs.SpecificHeat;
      k = inputs.ThermalConductivity;
      mu = inputs.Viscosity;
      M = inputs.MassFlowRate;

      Double A_c = inputs.TubePortCrossSectionArea;

      Pr = mu * Cp / k;
      Re = Math.Abs(M) / A_c * Dh / mu;

      // The laminar cutoff here is 4000, not 2300, because the Petukhov-Popov form is used only
      // from Re 4000 up.
      if (Re < 4000)
        Nu = CorrelationUtilities.GetLaminarNuForMicrochannelPort((HXMicrochannelPortType)inputs.MicrochannelPortType,
          inputs.PortWidth, inputs.PortHeight, inputs.PortWidth, inputs.TubePortHydraulicDiameter, inputs.TubePortCrossSectionArea);
      else
      {
        // The 900 / Re term makes X grow as Re falls, which lowers Nu near the lower Re bound.
        X = 1.07 + 900.0 / Re - 0.63 / (1.0 + 10.0 * Pr);
        ff = 0.00128 + 0.1143 * Math.Pow(Re, (-0.311));
        Nu = 0.5 * ff * Re * Pr / (X + 12.7 * Math.Sqrt(0.5 * ff) * (Math.Pow(Pr, 2.0 / 3.0) - 1.0));


      }

      double alpha = k * Nu / Dh;

      // Out-of-range Re or Pr is only traced, never rejected, so the returned value is still used.
      // Re below 4000 always triggers the trace, even though the laminar Nu was used for it.
      if (Re < 4000 || Re > 5.0e6 || Pr < 0.5 || Pr > 1.0e6)
      {
        String msg = "Re = " + Re.ToString() + ", Pr = " + Pr.ToString();
        System.Diagnostics.Trace.WriteLine("PetukhovPopovMCSinglePhaseHTC Correlation : Re or Pr value out of range. " + msg);
      }

      return alpha;

    }
  }
}
