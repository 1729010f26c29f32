using System;

namespace MELTEREN.IXSATOR.Correlations
{

  /// <summary>
  /// Supercritical CO2 heat transfer in microchannel ports, using a single-phase form with local
  /// properties.
  /// </summary>
  public class MCRVHTCCorrelationsCode
  {
    public MCRVHTCCorrelationsCode()
    {
    }

    ///The Gnielinski correlation for supercritical CO2.
    public static double GnielinskiSupCritCO2(RefrigerantHTCDPInputs inputs)	// correlation based on Gnielinski (1976)
    {

      //         ID: Inputs:
      //		  Cp: Specific Heat [J/Kg]
      //		  k: Thermal Conductivity [W/m.K]
      //		  mu: viscosity [Kg/m.s] 
      //           epsilon: Surface Roughness [m]

      //         OD: Outputs:
      //         alpha: Heat Transfer Coefficient  [W/m^2k]
      //           Nu: Nusselt Number      
      //           Re: Reynolds Number 
      //           Pr: Prandtl Number

      Double Cp, k, mu, M, Pr, Re, ff, Nu, epsilon;
      double Dh = inputs.TubePortHydraulicDiameter;

      Cp = inputs.SpecificHeat;
      k = inputs.ThermalConductivity;
      mu = inputs.Viscosity;
      M = inputs.MassFlowRate;
      epsilon = inputs.TubeRoughness;

      Double L = inputs.SegmentLength;

      Pr = mu * Cp / k;
      Re = Math.Abs(M) / inputs.TubePortCrossSectionArea * Dh / mu;

      if (Re < 2300)
        Nu = CorrelationUtilities.GetLaminarNuForMicrochannelPort((HXMicrochannelPortType)inputs.MicrochannelPortType,
          inputs.PortWidth, inputs.PortHeight, inputs.PortWidth, inputs.TubePortHydraulicDiameter, inputs.TubePortCrossSectionArea);
      else
      {

        // Haaland-type friction factor that includes wall roughness. epsilon = 0 reduces it to the
        // smooth-pipe value 1 / (1.8 log10(6.9 / Re))^2.
        ff = Math.Pow(-1.8 * Math.Log10(6.9 / Re + Math.Pow(epsilon / (3.7 * Dh), 1.11)), -2);
        // (1 + (Dh / L)^(2/3)) adds a developing-flow entrance effect, so shorter segments give
        // higher Nu. A zero SegmentLength makes it infinite.
        Nu = (ff / 8) * (Re - 1000) * Pr / (1 + 12.7 * Math.Sqrt(ff / 8) * (Math.Pow(Pr, 2.0 / 3.0) - 1)) * (1 + Math.Pow(Dh / L, 2.0 / 3.0));
      }

      double alpha = k * Nu / Dh;
      return alpha;
    }

  }
}
