namespace MELTEREN.Fluids {
    /// <summary>
    /// Defines an interface for implementations of fluid properties of a given refrigerant for given P,T.
    /// Transport properties are calculated on a P,T basis
    /// Thermodynamic properties are calculated on a P,T basis
    /// </summary>
    public interface IPTProperties {
        /// <summary>
        /// Returns the refrigerant name mapping between different refrigerant properties packages
        /// </summary>
        /// <param name="eRefrigerant">Working fluid Id</param>
        /// <returns></returns>
        string GetFluidName(Refrigerant eRefrigerant);
        
        /// <summary>
        /// Returns a set of fluid related properties
        /// </summary>
        /// <param name="eRefrigerant">Working fluid Id</param>
        /// <param name="molecularWeight">Molecular weight</param>
        /// <param name="miscibility">Miscibility</param>
        /// <param name="solubility">Solubility</param>
        void GetFluidProperties(Refrigerant eRefrigerant,ref double molecularWeight, ref double miscibility, ref double solubility);
        /// <summary>
        /// Return the transport properties of the working fluid
        /// </summary>
        /// <param name="eRefrigerant">Working fluid Id</param>
        /// <param name="P">Pressure in Pa</param>
        /// <param name="T">Temperature in K</param>
        /// <param name="rho">Density in kg/m3</param>
        /// <param name="mu">Absolute viscosity in Pa-s</param>
        /// <param name="k">Thermal conductivity in W/mK</param>
        /// <param name="sigma">Surface tension N/m</param>
        void Trans_PT(Refrigerant eRefrigerant, double P, double T, ref double rho, ref double mu, ref double k, ref double sigma);
        /// <summary>
        /// Returns thermodynamic properties of working fluid
        /// </summary>
        /// <param name="eRefrigerant">Working fluid id</param>
        /// <param name="P">Pressure in Pa</param>
        /// <param name="T">Temperature in K</param>
        /// <param name="rho">Density kg/m3</param>
        /// <param name="Cp">Specific heat J/kg/K</param>
        void Therm_PT(Refrigerant eRefrigerant, double P, double T, ref double rho, ref double Cp);
    }

    /// <summary>
    /// Defines an interface for implementations of fluid properties of a given refrigerant for given P,T,x.
    /// Transport properties are calculated on a P,T,x basis
    /// Thermodynamic properties are calculated on a P,T,x basis
    /// </summary>
    public interface IPTxProperties  {
        /// <summary>
        /// Returns the refrigerant name mapping between different refrigerant properties packages
        /// </summary>
        /// <param name="eRefrigerant">Working fluid Id</param>
        /// <returns></returns>
        string GetFluidName(Refrigerant eRefrigerant);
        
        /// <summary>
        /// Returns a set of fluid related properties
        /// </summary>
        /// <param name="eRefrigerant">Working fluid Id</param>
        /// <param name="molecularWeight">Molecular weight</param>
        /// <param name="miscibility">Miscibility</param>
        /// <param name="solubility">Solubility</param>
        void GetFluidProperties(Refrigerant eRefrigerant, ref double molecularWeight, ref double miscibility, ref double solubility);
        /// <summary>
        /// Return the transport properties of the working fluid
        /// </summary>
        /// <param name="eRefrigerant">Working fluid Id</param>
        /// <param name="P">Pressure in Pa</param>
        /// <param name="T">Temperature in K</param>
        /// <param name="x">Vapor quality as a fraction of one</param>
        /// <param name="rho">Density in kg/m3</param>
        /// <param name="mu">Absolute viscosity in Pa-s</param>
        /// <param name="k">Thermal conductivity in W/mK</param>
        /// <param name="sigma">Surface tension N/m</param>
        void Trans_PTx(Refrigerant eRefrigerant, double P, double T, double x, ref double rho, ref double mu, ref double k, ref double sigma);
        /// <summary>
        /// Returns thermodynamic properties of working fluid
        /// </summary>
        /// <param name="eRefrigerant">Working fluid id</param>
        /// <param name="P">Pressure in Pa</param>
        /// <param name="T">Temperature in K</param>
        /// <param name="x">Vapor quality as a fraction of one</param>
        /// <param name="rho">Density kg/m3</param>
        /// <param name="Cp">Specific heat J/kg/K</param>
        void Therm_PTx(Refrigerant eRefrigerant, double P, double T, double x, ref double rho, ref double Cp);
    }
}
