namespace MELTEREN.IXSATOR.HXSolvers
{
    /// <summary>
    /// Mutable bag of public fields with no validation or derived values, so every field starts at
    /// 0 until a caller sets it. Nothing here ties the fields together: HeatLoad, the enthalpies
    /// and the temperatures are not checked against each other. The capacitance fields are in W/K,
    /// while the enthalpy fields are per kilogram in J/kg. Keep those units apart when combining
    /// fields.
    /// </summary>
    public class EpsNTUParams
    {
        /// <summary>
        /// Refrigerant mass flux (kg/s)
        /// </summary>
        public double RMdot;
        /// <summary>
        /// Air mass flux (kg/s)
        /// </summary>
        public double AMdot;
        /// <summary>
        /// Overall UA of HX (W/K)
        /// </summary>
        public double UA;
        /// <summary>
        /// Refrigerant heat capacitance (W/K)
        /// </summary>
        public double RCp;
        /// <summary>
        /// Air heat capacitance (W/K)
        /// </summary>
        public double ACp;
        /// <summary>
        /// Air inlet enthalpy (J/kg)
        /// </summary>
        public double hAirIn;
        /// <summary>
        /// Refrigerant inlet enthalpy (J/kg)
        /// </summary>
        public double hRefIn;
        /// <summary>
        /// Air outlet enthalpy (J/kg)
        /// </summary>
        public double hAirOut;
        /// <summary>
        /// Refrigerant outlet enthalpy (J/kg)
        /// </summary>
        public double hRefOut;
        /// <summary>
        /// Total heat load on the coil (W)
        /// </summary>
        public double HeatLoad;
        /// <summary>
        /// Air inlet temperature (K)
        /// </summary>
        public double TAirIn;
        /// <summary>
        /// Air outlet temperature (K)
        /// </summary>
        public double TAirOut;
        /// <summary>
        /// Refrigerant inlet temperature (K)
        /// </summary>
        public double TRefIn;
        /// <summary>
        /// Refrigerant outlet temperature (K)
        /// </summary>
        public double TRefOut; 
    }
}
