using System;
using MELTEREN.Units;
using System.Collections.Generic;

namespace MELTEREN.IXSATOR.Correlations
{
	/// <summary>
	/// All the inputs for the Void Fraction correlation methods.
	/// Includes all parameters that can be editied (such as tube high, width, id),
	/// state point info such as quality and mass flow rate, physical properties such as density and viscosity
	/// Also included in here are user-determined parameter sets
	/// </summary>
	public class VoidFractionInputs
	{
		public double TubeID;
		public double MassFlowRate;
		public double Quality;
		public double LiquidDensity;
		public double VaporDensity;
		public double LiquidViscosity;
		public double VaporViscosity;
		public double SurfaceTension;
		public Dictionary<string, DimensionedValue> UserParameters;
	}
}
