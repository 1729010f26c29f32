using System;
using System.Diagnostics;

namespace MELTEREN.IXSATOR.Correlations
{
	/// <summary>
	/// All the inputs for the correlation methods on the refrigerant side.
	/// Includes all parameters that can be editied (such as tube height, width, id),
	/// state point info such as quality and mass flow rate, physical properties such as density and viscosity
	/// Another grouping is that of constant norms such a minimum free area or face area that are set by other variables
	/// Also included in here are user-determined parameter sets
	/// </summary>
	public class RefrigerantHTCDPInputs : ICloneable
	{
		public int HXType;
		public int Refrigerant;

		// heat exchanger
		public int Rows;
		public int SegmentNumber;
		public int TubeNumber;
		public int Columns;
		public int TFTubeType;
		public int MCFlowType;
		public int Segments;
		public int PortsPerTube;
		public int TubeSurfaceType;
		public int UserParameter1;
		public double UserParameter2;
		public double MicrochannelPortWebThickness;
		//	tube
		public double TBubble;
		public double TDew;
		public double TubeID;
		public double TubeOD;
		public double SegmentLength;
		public double BendRadius;
		public double BendLength;
		public double TubeHeight;
		public double TubeWidth;
		public double PortWidth;
		public double PortHeight;
		public double PortDiameter;
		public double ConnectingTubeLength;
		public double ConnectingTubeID;
		public double PortWebThickness;
		/// <summary>
		/// This is the divisor for mass flux G during validation, so it must be set and nonzero
		/// before ValidateRefrigerantSideCorrelations is called.
		/// </summary>
		public double TubePortCrossSectionArea;
		public double TubeThickness;

		// header
		public double HeaderID;
		// Tube side
		// critical state and mixture properties
		public double Enthalpy;
		public double SpecificHeat;
		public double ThermalConductivity;
		public double Viscosity;
		public double MassFlowRate;
		public double MassFraction;
		public double Density;
		public double PressureCritical;
		public double DensityCritical;
		public double TemperatureCritical;
		public double TemperaturePseudoCritCO2;
		public double DensityPseudoCritCO2;

        public double HeatFlux;

		// critical state properties and subcooled or superheat properties
		public double LiquidDensity;
		public double VaporDensity;
		public double LiquidViscosity;
		public double VaporViscosity;
		public double LiquidSpecificHeat;
		public double VaporSpecificHeat;
		public double LiquidConductivity;
		public double VaporConductivity;

		public double Quality;
		public double SurfaceTension;
		public double LiquidSurfaceTension;
		public double VaporSurfaceTension;
		public double LatentHeat;
		public double Temperature;
		public double Pressure;
		public double Molar;
		public double TubeConductivity;
		public double TubeRoughness;

		public int MicrochannelPortType;
		public double TubePortHydraulicDiameter;
		public double DensityWallInner;
		public double SpecificHeatWallInner;
		public double EnthalpyTWallInner;
		public double ViscosityTWallInner;
		public double ThermalConductivityTWallInner;
		public double TWallInner;
		public string UserTubeName;
		public double LiquidViscosityTWallInner;

		// microfin props
		public double MicrofinHeight;
		public double MicrofinSpiralAngle;
		public double MicrofinApexAngle;
		public int MicrofinCount;
		public double MicrofinTipWidth;
		public double MicrofinPitch;
        



		public RefrigerantHTCDPInputs()
		{
		}

		/// <summary>
		/// Writes a subset of the fields to System.Diagnostics.Trace between BEGIN and END marker
		/// lines.
		/// </summary>
		public void WriteTrace()
		{
			Trace.WriteLine("BEGIN MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInputs");
			Trace.WriteLine("SegmentLength = " + this.SegmentLength.ToString());
			Trace.WriteLine("TubeID = " + this.TubeID.ToString());
			Trace.WriteLine("Tube Dh = " + this.TubePortHydraulicDiameter.ToString());
			Trace.WriteLine("Tube Cross Area = " + this.TubePortCrossSectionArea.ToString());
			Trace.WriteLine("Pressure = " + this.Pressure.ToString());
			Trace.WriteLine("Temperature = " + this.Temperature.ToString());
			Trace.WriteLine("Quality = " + this.Quality.ToString());
			Trace.WriteLine("Massflow Rate = " + this.MassFlowRate.ToString());
			Trace.WriteLine("Density = " + this.Density.ToString());
			Trace.WriteLine("Viscosity = " + this.Viscosity.ToString());
			Trace.WriteLine("LiquidDensity = " + this.LiquidDensity.ToString());
			Trace.WriteLine("LiquidViscosity = " + this.LiquidViscosity.ToString());
			Trace.WriteLine("VaporDensity = " + this.VaporDensity.ToString());
			Trace.WriteLine("VaporViscosity = " + this.VaporViscosity.ToString());
			Trace.WriteLine("END MELTEREN.IXSATOR.Correlations.RefrigerantHTCDPInput");
		}

		#region ICloneable Members

		/// <summary>
		/// The copy is shallow. For this class, the only reference-type field is UserTubeName, a
		/// string, so value fields are copied independently.
		/// </summary>
		public object Clone()
		{
			return this.MemberwiseClone();
			
		}

		#endregion
	}
}
